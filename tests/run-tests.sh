#!/usr/bin/env bash
# Builds the program, its stand-ins and its tests, then runs the tests under Mono on a virtual
# screen with a window manager, as the program runs.
set -e
cd "$(dirname "$0")/.."
dotnet build tests/ImageSafeInterface.Tests.vbproj -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
cd tests/bin/Debug/net48
# Without the input method, Mono reads the keys that SendKeys makes the same way each run.
export MONO_WINFORMS_XIM_STYLE=disabled
MONO_IOMAP=all timeout 1200 xvfb-run -a -s "-screen 0 1280x1024x24" bash -c \
  "openbox & sleep 1; mono '$packages/nunit.consolerunner/3.22.0/tools/nunit3-console.exe' ImageSafeInterface.Tests.dll --inprocess --noresult $*"
