#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono on a virtual X display with
# openbox as the window manager (SendKeys needs one that marks the active window).
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/Patapata.Tests.vbproj -nologo -v q
out=tests/bin/Debug/net48
export MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1600x1000x24" \
  sh -c "openbox >/dev/null 2>&1 & sleep 1; mono $out/xunit.console.exe $out/Patapata.Tests.dll -parallel none -noshadow"
