#!/bin/bash
# Starts the coin counter stand-in: for each counter port in the system row (tncomport,
# tnbcomport) a pseudo-terminal COMn in folder DIR (the program's working folder) joined by socat
# to CoinCounter.exe, which keeps its value in DIR/COMn.count. Also builds ptyioctl.so, which the
# program must be started with in LD_PRELOAD (printed on the last line).
set -e
DIR=$(cd "${1:-.}" && pwd)
HERE=$(cd "$(dirname "$0")" && pwd)
gcc -shared -fPIC -o "$HERE/ptyioctl.so" "$HERE/ptyioctl.c" -ldl
dotnet build "$HERE/CoinCounter.vbproj" -c Release -v q -nologo >/dev/null
pkill -f "socat pty,link=$DIR/COM" || true
# The links outlive this script: they keep none of its caller's open files (pipes, locks).
for FD in $(ls /proc/$$/fd); do [ "$FD" -gt 2 ] && eval "exec $FD>&-" 2>/dev/null; done
for PORT in $(mysql -N -e 'select tncomport, tnbcomport from rfreader.`system`'); do
    [ "$PORT" -gt 0 ] || continue
    [ -f "$DIR/COM$PORT.count" ] || echo 0 > "$DIR/COM$PORT.count"
    socat pty,link="$DIR/COM$PORT",raw,echo=0 EXEC:"mono $HERE/bin/Release/net48/CoinCounter.exe $DIR/COM$PORT.count" >/dev/null 2>&1 &
done
sleep 1
echo "$HERE/ptyioctl.so"
