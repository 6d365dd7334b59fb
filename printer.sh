#!/usr/bin/env bash
# 印刷の出力先（プリンター機器の代わり）：CUPS の cups-pdf キュー PDF を既定のプリンターにする（root で動かす）。
# Mono の印刷とプレビューは CUPS のプリンターが無いと動かない。PDF は ~/PDF にできる。
# cupsd は起動直後や前の終了中には答えない：答えるまで（30 秒まで）起動を試す
for _ in $(seq 30); do lpstat -r | grep -qx 'scheduler is running' && break; cupsd 2>/dev/null; sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
