#!/usr/bin/env bash
# Starts the stand-in database, builds the program and starts it on the current display.
set -e
cd "$(dirname "$0")"
bash stubs/db/setup.sh sk0209
dotnet build src/SK0209.vbproj -nologo -v q
export FONTCONFIG_FILE="$PWD/src/fonts.conf"
cd src/bin/Debug/net48
MONO_IOMAP=all exec mono SK0209.exe "$@"
