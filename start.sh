#!/usr/bin/env bash
# 業務プログラム（001）の起動：データサーバー（stubs/eServer）と Web サービス（stubs/WebServer）の代役を動かしてから
# eGyomuSys.exe を Mono で起動し、プログラム（アップデート後に起動し直したものも）が終わったら代役を止める。
# 先に dotnet build eGyomuSys.sln。画面が無いときは xvfb-run -a bash start.sh。HKLM に書くので root で動かす。
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all LANG=C.UTF-8
command -v cupsd >/dev/null && bash ./printer.sh
out=bin/Debug/net48
(cd stubs/eServer/$out && exec mono eServer.exe) &
es=$!
(cd stubs/WebServer/$out && mkdir -p update && exec mono WebServer.exe) &
ws=$!
trap 'kill $es $ws 2>/dev/null' EXIT
sleep 2
cd 001_eGyomuSys/src/$out && mono eGyomuSys.exe
# アップデートの後はアップデートプログラムがプログラムを起動し直すので、それが終わるまで待つ
while pgrep -f "eGyomuSys.exe" >/dev/null; do sleep 1; done
