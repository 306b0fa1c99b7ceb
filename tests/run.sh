#!/bin/bash
# The test command: builds the program and its tests, then runs them under Mono and Xvfb with the
# pseudo-terminal shim, in private mount and process namespaces where /dev/ttyS0 is covered.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/SerialDiag.Tests.vbproj" -nologo -v q
gcc -shared -fPIC -O2 -o "$here/bin/ptyshim.so" "$here/../stubs/ptyshim.c" -ldl
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
exec unshare -mpf --mount-proc bash -c '
  mount --bind /dev/null /dev/ttyS0
  if [ -z "$DISPLAY" ]; then
    : > "$1/bin/display"
    Xvfb -displayfd 3 -screen 0 1280x1024x24 3>"$1/bin/display" 2>/dev/null &
    until [ -s "$1/bin/display" ]; do sleep 0.1; done
    export DISPLAY=:$(cat "$1/bin/display")
  fi
  LD_PRELOAD="$1/bin/ptyshim.so" mono --debug "$2" "$1/bin/Debug/net48/SerialDiag.Tests.dll" "${@:3}"
  rc=$?
  pkill socat; kill $(jobs -p) 2>/dev/null; wait
  exit $rc' run "$here" "$runner" "$@"
