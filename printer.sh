#!/usr/bin/env bash
# 印刷の出力先（プリンター機器の代わり）：CUPS の cups-pdf キュー PDF を既定のプリンターにする（root で動かす）。
# Mono の印刷とプレビューは CUPS のプリンターが無いと動かない。PDF は ~/PDF にできる。
pgrep -x cupsd >/dev/null || cupsd
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
