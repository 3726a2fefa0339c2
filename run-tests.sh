#!/usr/bin/env bash
# Builds the program and its tests, starts the stand-in database and runs the tests under Xvfb.
set -e
cd "$(dirname "$0")"
bash stubs/db/setup.sh sk0209
bash stubs/db/setup.sh sk0209_test --reset
dotnet build tests/SK0209.Tests.vbproj -nologo -v q
export FONTCONFIG_FILE="$PWD/src/fonts.conf"
cd tests/bin/Debug/net48
# the runner sits beside the tests, so that Application.StartupPath is the program's folder
cp -n ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* .
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe SK0209.Tests.dll -parallel none "$@"
