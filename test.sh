#!/bin/sh
# Builds the program, the stand-ins and the tests, then runs the tests under Mono and Xvfb.
set -e
cd "$(dirname "$0")"
dotnet build tests/Tests.vbproj
cd tests/bin/Debug/net48
LANG=de_DE.UTF-8 MONO_IOMAP=all xvfb-run -a mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" Tests.dll -parallel none
