#!/bin/bash
# Builds the program and starts it on the current X display (under Xvfb when there is none).
set -e
cd "$(dirname "$0")"
dotnet build src/RENVODOR.vbproj -c Release -v q -nologo
cd src/bin/Release/net48
export LD_PRELOAD=$(bash ../../../../stubs/counter/start.sh . | tail -1)
export MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then exec mono RENVODOR.exe; else exec xvfb-run -a -s "-screen 0 1280x1024x24" mono RENVODOR.exe; fi
