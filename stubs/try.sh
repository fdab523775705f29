#!/bin/bash
# Starts the ECM stand-in on a socat pseudo-terminal pair and the program beside it.
# Usage: stubs/try.sh IMAGE [stand-in switches: --base HEX --id HEX --chatter --echo --heartbeat
#        --locked --bcm HEX --save FILE]
# The program's end of the pair is linked at $ECM_PORT (default /dev/ttyUSB0, the program's
# default port), where Preferences lists it.
set -e
Image=$(realpath "$1"); shift
cd "$(dirname "$0")/.."
Port=${ECM_PORT:-/dev/ttyUSB0}
dotnet build src/WindowsApplication1.vbproj -nologo -v q -clp:ErrorsOnly
dotnet build stubs/EcmStandIn/EcmStandIn.vbproj -nologo -v q -clp:ErrorsOnly
gcc -shared -fPIC -O2 -o stubs/libttyshim.so stubs/ttyshim.c -ldl
Line=$(mktemp -d)
socat pty,raw,echo=0,link="$Line/ecm" pty,raw,echo=0,link="$Port" &
Socat=$!
trap 'kill $Socat $StandIn 2>/dev/null' EXIT
while [ ! -e "$Line/ecm" ] || [ ! -e "$Port" ]; do sleep 0.1; done
mono stubs/EcmStandIn/bin/Debug/net48/EcmStandIn.exe "$Line/ecm" "$Image" "$@" &
StandIn=$!
MONO_IOMAP=all LD_PRELOAD=$PWD/stubs/libttyshim.so mono src/bin/Debug/net48/WindowsApplication1.exe
