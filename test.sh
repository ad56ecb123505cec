#!/usr/bin/env bash
# Builds the program, its stubs and its tests, and runs all tests on a virtual X display.
set -e
cd "$(dirname "$0")"
gcc -shared -fPIC -o stubs/libuser32.so stubs/user32.c -lX11
dotnet build tests/Tests.vbproj -v q -nologo
MONO_WINFORMS_XIM_STYLE=disabled LD_LIBRARY_PATH=$PWD/stubs xvfb-run -a -s "-screen 0 1024x768x24" mono \
  "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Debug/net48/Tests.dll -noappdomain
