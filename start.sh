#!/bin/bash
# Builds the program and starts it on the current X display (under Xvfb when there is none).
set -e
cd "$(dirname "$0")"
dotnet build src/RENVODOR.vbproj -c Release -v q -nologo
cd src/bin/Release/net48
gcc -shared -fPIC -O2 -o ../../../../stubs/printfix/gdip-ps-textfix.so ../../../../stubs/printfix/gdip-ps-textfix.c -ldl
export LD_PRELOAD="$(bash ../../../../stubs/counter/start.sh . | tail -1):$(cd ../../../../stubs/printfix && pwd)/gdip-ps-textfix.so"
export MONO_IOMAP=all
# The branch PC's regional settings (zh-TW): the head-office upload sends dates as the culture writes them.
export LANG=zh_TW.UTF-8
if [ -n "$DISPLAY" ]; then exec mono RENVODOR.exe; else exec xvfb-run -a -s "-screen 0 1280x1024x24" mono RENVODOR.exe; fi
