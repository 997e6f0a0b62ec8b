#!/bin/bash
# Builds everything and runs all the tests against the module stand-in (stubs/i7000), which it
# starts on pseudo-terminals linked as COM ports in the test directories and stops after.
# Form1's tests need an X display (DISPLAY).
set -e
cd "$(dirname "$0")"
gcc -shared -fPIC -o stubs/ptyshim.so stubs/ptyshim.c -ldl
dotnet build CommDemo.slnx
module() { socat pty,raw,echo=0,link="$1" EXEC:"$PWD/stubs/i7000 $2" & }
trap 'kill $(jobs -p) 2>/dev/null' EXIT
module 001_CommDemo/tests/bin/Debug/net48/COM2 01400600
module 002_DCONCE/tests/bin/Debug/net48/COM2 01400600
module 002_DCONCE/tests/bin/Debug/net48/COM3 03320A40
sleep 1
LD_PRELOAD=$PWD/stubs/ptyshim.so dotnet test CommDemo.slnx --no-build
