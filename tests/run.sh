#!/bin/bash
# Builds the program, the board stand-in and the tests, then runs the tests on loopback only
# (unshare -n) under Xvfb. Usage: bash tests/run.sh [xunit.console options]
set -e
cd "$(dirname "$0")/.."
dotnet build -v q -nologo stubs/Board/Board.vbproj
dotnet build -v q -nologo tests/Tests.vbproj
exec unshare -n bash -c 'ip link set lo up && cd tests/bin/Debug/net48 && MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x800x24" mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" Tests.dll -noshadow -parallel none "$@"' bash "$@"
