#!/usr/bin/env bash
# Builds and starts KeibaYosouTool under Mono (arguments such as /a are handed on).
# Starts Xvfb when there is no display.
set -e
cd "$(dirname "$0")"
dotnet build KeibaYosouTool.slnx -nologo -v q
if [ -z "${DISPLAY:-}" ]; then
    Xvfb :99 -screen 0 1280x900x24 &
    export DISPLAY=:99
fi
cd src/bin/Debug/net48
MONO_IOMAP=all mono KeibaYosouTool.exe "$@"
