#!/bin/bash
# The test command: builds the program and its tests, then runs them under Mono with the
# pseudo-terminal shim, in the sandbox that ../sandbox.sh makes.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/SerialDiag.Tests.vbproj" -nologo -v q
gcc -shared -fPIC -O2 -o "$here/bin/ptyshim.so" "$here/../stubs/ptyshim.c" -ldl
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
exec "$here/../sandbox.sh" env LD_PRELOAD="$here/bin/ptyshim.so" mono --debug "$runner" "$here/bin/Debug/net48/SerialDiag.Tests.dll" "$@"
