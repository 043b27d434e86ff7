#!/bin/bash
# The project's test command: builds the three parts and the tests, then runs the tests under Mono.
set -e
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build tests/Tests.vbproj -nologo -v q
mono tests/bin/Debug/net48/Tests.exe "$@"
