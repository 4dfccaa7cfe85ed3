#!/bin/sh
# Builds the program, the stand-ins and the tests, then runs the tests under Mono and Xvfb
# (host names and certificate for the stand-in server first, see stubs/Server/setup.sh).
set -e
cd "$(dirname "$0")"
sh stubs/Server/setup.sh
dotnet build tests/Tests.vbproj
cd tests/bin/Debug/net48
run() { LANG=de_DE.UTF-8 MONO_IOMAP=all xvfb-run -a mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" Tests.dll -parallel none; }
# Mono's Windows Forms, with a message loop per test form, now and then dies with SIGSEGV (exit 134,
# seen with and without this project's changes): then remove the stand-in server and autosave it left
# and run again, three runs at most.
for try in 1 2 3; do
  run && exit 0
  rc=$?
  [ $rc -eq 134 ] || exit $rc
  pkill -f stubs/Server/bin/Debug/net48/Server.exe || true
  rm -f "$HOME/.config/LANDANIX Leitstelle/autosave.srlst"
done
exit $rc
