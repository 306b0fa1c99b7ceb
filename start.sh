#!/bin/bash
# The start command: builds SerialDiag and the stand-ins of stubs/, then starts the program with a
# simulated unit on /dev/ttyUSB0, a loopback jumper on /dev/ttyUSB1, the technician's listener on
# 127.0.0.1:3531 and the paste service on 127.0.0.1:8089, in the sandbox that sandbox.sh makes.
# Lines typed here go to the unit: "call [number [name]]", "select".
#   ./start.sh [version:line ...]       e.g. ./start.sh 9.7:1 6.5:5 for two units on one line
set -e
root=$(cd "$(dirname "$0")" && pwd)
out=$root/bin
dotnet build "$root/src/SerialDiag.vbproj" -nologo -v q -o "$out/program"
dotnet build "$root/stubs/unit/SerialUnit.vbproj" -nologo -v q -o "$out/unit"
dotnet build "$root/stubs/paste/PasteService.vbproj" -nologo -v q -o "$out/paste"
gcc -shared -fPIC -O2 -o "$out/ptyshim.so" "$root/stubs/ptyshim.c" -ldl
config=$out/program/SerialDiag.exe.config
setting='<add key="myTech" value="127.0.0.1" />'
grep -qF "$setting" "$config" || sed -i "s|<appSettings>|<appSettings>$setting|" "$config"
grep -qF "$setting" "$config"
exec 3<&0
exec "$root/sandbox.sh" bash -c '
  out=$1; shift
  socat PTY,link=/dev/ttyUSB0,raw,echo=0 PTY,link="$out/unit0",raw,echo=0 &
  socat PTY,link=/dev/ttyUSB1,raw,echo=0 PIPE &
  socat -u UDP-RECV:3531,bind=127.0.0.1 OPEN:"$out/technician.log",creat,append &
  mono "$out/paste/PasteService.exe" 8089 &
  until [ -e "$out/unit0" ] && [ -e /dev/ttyUSB1 ]; do sleep 0.1; done
  mono "$out/unit/SerialUnit.exe" "$out/unit0" "$@" <&3 &
  http_proxy=http://127.0.0.1:8089/ PATH="$0:$PATH" LD_PRELOAD="$out/ptyshim.so" mono "$out/program/SerialDiag.exe"
  ' "$root/stubs" "$out" "$@"
