#!/usr/bin/env bash
# Builds the program, its stubs and its tests, and runs all tests on a virtual X display.
set -e
cd "$(dirname "$0")"
gcc -shared -fPIC -o stubs/libuser32.so stubs/user32.c -lX11
dotnet build tests/Tests.vbproj -v q -nologo
# A window manager (openbox) minimizes the window as a desktop would, for the tray.
export RUNNER="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
MONO_WINFORMS_XIM_STYLE=disabled LD_LIBRARY_PATH=$PWD/stubs xvfb-run -a -s "-screen 0 1024x768x24" \
  bash -c 'openbox & sleep 1; mono "$RUNNER" tests/bin/Debug/net48/Tests.dll -noappdomain'
