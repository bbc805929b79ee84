#!/bin/bash
# Builds the program and its tests, then runs the tests under mono against the drive stand-in.
# Without an X display (DISPLAY unset) it starts Xvfb on the first free display for the run.
set -e
cd "$(dirname "$0")"
if [ -z "$DISPLAY" ]; then
    exec 4< <(exec Xvfb -displayfd 1 -nolisten tcp -screen 0 1024x768x24)
    xvfb=$!
    trap 'kill $xvfb' EXIT
    read -r display <&4 || { echo "Xvfb did not start" >&2; exit 1; }
    export DISPLAY=:$display
fi
dotnet build -nologo -v q
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
../stubs/with-drive.sh mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" bin/Debug/net48/Tests.dll -noshadow
