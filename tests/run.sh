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
# Xvfb picks a free display itself (-displayfd) and writes its number to the file. -noreset: Mono's
# WinForms opens the display, closes it and opens it again; without it Xvfb resets when the first
# connection closes and, on a busy machine, drops the second.
Xvfb -displayfd 3 -nolisten tcp -noreset 3> "$DATA/display" > "$DATA/xvfb.log" 2>&1 &
XVFB=$!
trap 'kill $SERVER $XVFB 2>/dev/null; rm -rf "$DATA"' EXIT
for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null && [ -s "$DATA/display" ] && break; sleep 0.2; done
DISPLAY=:$(cat "$DATA/display") mono tests/bin/Debug/net48/Tests.exe "$@"
