#!/bin/sh
# Builds both parts and the tests, then runs the tests under Mono in a virtual display.
# The tests start their own rigctld (Hamlib's Dummy rig) on 127.0.0.1:4532.
set -e
cd "$(dirname "$0")"
dotnet build tests/HamLibNET.Tests.vbproj
cd tests/bin/Debug/net48
# The runner is copied beside the tests so that Form1 finds rigapi.dll beside the executable.
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe* .
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.runner.*.dll .
mkdir -p c:/hamlib/bin
ln -sf "$(command -v rigctl)" 'c:\hamlib\bin\rigctl.exe'
ln -sf "$(command -v rigctl)" c:/hamlib/bin/rigctl.exe
# Hamlib writes its trace to stderr: it goes to stderr.log here.
MONO_IOMAP=all xvfb-run -a mono xunit.console.exe HamLibNET.Tests.dll -noshadow -appdomains denied 2>stderr.log
