#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests one at a time (they share the modules'
# state) under Mono in a virtual X display.
set -eu
cd "$(dirname "$0")"
dotnet build Tests.vbproj -nologo -v q
xvfb-run -a mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" bin/Debug/net48/Tests.dll -parallel none
