#!/usr/bin/env bash
# Builds the program and its stubs, and starts it on the X display that DISPLAY names.
set -e
cd "$(dirname "$0")"
gcc -shared -fPIC -o stubs/libuser32.so stubs/user32.c -lX11
dotnet build src/Template.vbproj -v q -nologo
# Windows always has the Run key that "Run on Startup" writes to; a new Mono registry lacks it.
mkdir -p ~/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run
LD_LIBRARY_PATH=$PWD/stubs exec mono src/bin/Debug/net48/Template.exe
