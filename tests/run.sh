#!/bin/bash
# Builds the program, the ECM stand-in and the tests, and runs the tests under Mono. The windows
# need a display: run it as `xvfb-run -a tests/run.sh`.
set -e
cd "$(dirname "$0")/.."
dotnet build tests/WindowsApplication1.Tests.vbproj -nologo -v q -clp:ErrorsOnly
dotnet build stubs/EcmStandIn/EcmStandIn.vbproj -nologo -v q -clp:ErrorsOnly
gcc -shared -fPIC -O2 -o stubs/libttyshim.so stubs/ttyshim.c -ldl
Packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
Results=$(mktemp -d)
export XDG_CONFIG_HOME=$Results XDG_DATA_HOME=$Results MONO_IOMAP=all
set +e
LD_PRELOAD=$PWD/stubs/libttyshim.so mono "$Packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    tests/bin/Debug/net48/WindowsApplication1.Tests.dll -xml "$Results/results.xml" "$@"
Code=$?
Total=$(grep -o 'total="[0-9]*"' "$Results/results.xml" | head -1 | grep -o '[0-9]*')
Failed=$(grep -o 'failed="[0-9]*"' "$Results/results.xml" | head -1 | grep -o '[0-9]*')
echo "tests: $((Total - Failed)) passed, $Failed failed"
exit $Code
