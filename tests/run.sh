#!/bin/bash
# Sets the machine up, builds the program and its tests, and runs them under Xvfb.
set -e
cd "$(dirname "$0")/.."
bash db/setup.sh
dotnet build tests/RENVODOR.Tests.vbproj -c Release -v q -nologo
cd tests/bin/Release/net48
gcc -shared -fPIC -O2 -o ../../../../stubs/printfix/gdip-ps-textfix.so ../../../../stubs/printfix/gdip-ps-textfix.c -ldl
PRELOAD="$(bash ../../../../stubs/counter/start.sh . | tail -1):$(cd ../../../../stubs/printfix && pwd)/gdip-ps-textfix.so"
# Mono now and then dies in libgdiplus (a double free in GdipDeleteRegion) and then hangs in its
# crash reporter: each run is capped, and a run that mono ended so is run once more on fresh data.
run() { MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" timeout -k 10 1200 env LD_PRELOAD="$PRELOAD" LANG=zh_TW.UTF-8 mono RENVODOR.Tests.exe "$@"; }
RC=0; run "$@" || RC=$?
if [ $RC -gt 1 ]; then
    echo "mono ended with $RC; the tests run once more"
    (cd ../../../.. && bash db/setup.sh)
    RC=0; run "$@" || RC=$?
fi
exit $RC
