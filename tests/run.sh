#!/bin/bash
# Sets the machine up, builds the program and its tests, and runs them under Xvfb.
set -e
cd "$(dirname "$0")/.."
bash db/setup.sh
dotnet build tests/RENVODOR.Tests.vbproj -c Release -v q -nologo
cd tests/bin/Release/net48
PRELOAD=$(bash ../../../../stubs/counter/start.sh . | tail -1)
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" env LD_PRELOAD="$PRELOAD" mono RENVODOR.Tests.exe "$@"
