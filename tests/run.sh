#!/bin/bash
# Builds the program and its tests, then runs the tests under mono against the drive stand-in.
# Needs an X display (DISPLAY), e.g. through xvfb-run.
set -e
cd "$(dirname "$0")"
dotnet build -nologo -v q
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
../stubs/with-drive.sh mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" bin/Debug/net48/Tests.dll -noshadow
