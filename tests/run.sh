#!/bin/bash
# Builds the program, the board stand-in and the tests, then runs the tests on loopback only
# (unshare -n) on their own Xvfb display, kept from resetting when the probe below disconnects: a
# client that connects during a reset is refused. Usage: bash tests/run.sh [xunit.console options]
set -e
cd "$(dirname "$0")/.."
dotnet build -v q -nologo stubs/Board/Board.vbproj
dotnet build -v q -nologo tests/Tests.vbproj
exec unshare -n bash -c '
ip link set lo up
Xvfb :91 -screen 0 1280x800x24 -nolisten tcp -noreset 2>/tmp/xvfb91.log & x=$!
export DISPLAY=:91
for i in $(seq 300); do xdotool getmouselocation >/dev/null 2>&1 && break; sleep 0.1; done
xdotool getmouselocation >/dev/null 2>&1 || { echo "Xvfb :91 did not answer:" >&2; cat /tmp/xvfb91.log >&2; kill $x; exit 1; }
cd tests/bin/Debug/net48
MONO_IOMAP=all mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" Tests.dll -noshadow -parallel none "$@"
rc=$?
kill $x; wait $x
exit $rc' bash "$@"
