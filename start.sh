#!/bin/sh
# Starts HamLibNET under Mono from its build folder, where Help finds "Rig Setup Help File.rtf".
# rigapi runs c:\hamlib\bin\rigctl.exe: Mono starts it only when a file of that literal name
# and c:/hamlib/bin/rigctl.exe both stand in the working folder, so both link to Debian's rigctl.
set -e
cd "$(dirname "$0")/001_HamLibNET/src/bin/Debug/net48"
mkdir -p c:/hamlib/bin
ln -sf "$(command -v rigctl)" 'c:\hamlib\bin\rigctl.exe'
ln -sf "$(command -v rigctl)" c:/hamlib/bin/rigctl.exe
MONO_IOMAP=all exec mono HamLibNET.exe "$@"
