#!/bin/bash
# Builds everything, stubs/ included, and runs the tests. Run it under a display: xvfb-run -a ./test.sh
set -e
cd "$(dirname "$0")"
mkdir -p stubs/bin
gcc -shared -fPIC -O2 -o stubs/bin/libuser32.so stubs/user32/user32.c -lX11
gcc -O2 -o stubs/bin/Simpsons stubs/Simpsons/Simpsons.c
dotnet build tests/CarShadowAdjuster.Tests
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
LD_LIBRARY_PATH="$PWD/stubs/bin" mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    tests/CarShadowAdjuster.Tests/bin/Debug/net48/CarShadowAdjuster.Tests.dll
