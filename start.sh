#!/usr/bin/env bash
# Starts The Document Index Generator under Mono with what it needs from stubs/: the aldaVik
# stand-in server runs in the background and is stopped when the program ends.
set -e
cd "$(dirname "$0")"
dotnet build src/TDocxG.vbproj -nologo -v q
dotnet build stubs/aldaVikService -nologo -v q
stubs/aldaVikService/bin/Debug/net10.0/aldaVikService &
SERVER=$!
trap 'kill $SERVER 2>/dev/null' EXIT
# The program joins paths with backslashes.
export MONO_IOMAP=all
RUN=""
if [ -z "${DISPLAY:-}" ]; then RUN="xvfb-run -a"; fi
$RUN mono src/bin/Debug/net48/TDocxG.exe
