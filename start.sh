#!/usr/bin/env bash
# Builds and starts KeibaYosouTool under Mono (arguments such as /a are handed on), with the racing
# site's stand-in (stubs/site) as its HTTP proxy; the stand-in ends when the program does.
# Starts Xvfb when there is no display.
set -e
cd "$(dirname "$0")"
dotnet build KeibaYosouTool.slnx -nologo -v q
port=${SITE_PORT:-8089}
mono stubs/site/bin/Debug/net48/SiteStandIn.exe "$port" > site-stand-in.log 2>&1 &
site=$!
trap 'kill $site' EXIT
if [ -z "${DISPLAY:-}" ]; then
    Xvfb :99 -screen 0 1280x900x24 &
    export DISPLAY=:99
fi
cd src/bin/Debug/net48
MONO_IOMAP=all http_proxy=http://127.0.0.1:$port/ mono KeibaYosouTool.exe "$@"
