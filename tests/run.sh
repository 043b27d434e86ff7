#!/bin/bash
# The project's test command: builds the three parts, the SQL Server stand-in and the tests, starts
# the stand-in on a fresh data folder, runs the tests under Mono and Xvfb, then stops both.
set -e
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build stubs/SqlServer/SqlServer.vbproj -nologo -v q
dotnet build tests/Tests.vbproj -nologo -v q
DATA=$(mktemp -d)
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll --data "$DATA" > "$DATA/server.log" 2>&1 &
SERVER=$!
# Xvfb picks a free display itself (-displayfd) and writes its number to the file. The tests reach it
# over loopback TCP, as they reach the stand-in.
Xvfb -displayfd 3 -listen tcp 3> "$DATA/display" > "$DATA/xvfb.log" 2>&1 &
XVFB=$!
trap 'kill $SERVER $XVFB 2>/dev/null; rm -rf "$DATA"' EXIT
for i in $(seq 150); do
  (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null && [ -s "$DATA/display" ] &&
    (exec 3<>/dev/tcp/127.0.0.1/$((6000 + $(cat "$DATA/display")))) 2>/dev/null && break
  sleep 0.2
done
if [ ! -s "$DATA/display" ]; then echo "Xvfb did not start:"; cat "$DATA/xvfb.log"; exit 1; fi
DISPLAY=127.0.0.1:$(cat "$DATA/display") mono tests/bin/Debug/net48/Tests.exe "$@" ||
  { RC=$?; echo "Xvfb's log:"; cat "$DATA/xvfb.log"; exit $RC; }
