#!/bin/sh
# Builds the program, the stand-ins and the tests, then runs the tests under Mono and Xvfb
# (host names and certificate for the stand-in server first, see stubs/Server/setup.sh).
set -e
cd "$(dirname "$0")"
sh stubs/Server/setup.sh
dotnet build tests/Tests.vbproj
cd tests/bin/Debug/net48
LANG=de_DE.UTF-8 MONO_IOMAP=all xvfb-run -a mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" Tests.dll -parallel none
