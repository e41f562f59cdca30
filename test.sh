#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb.
cd "$(dirname "$0")"
export MONO_IOMAP=all
# An xdg-open that records each address it is asked to open stands first on PATH. Mono 6.8 runs
# an address that names a program on PATH, and never hands one to xdg-open, so the recorder also
# stands there under the online help's address.
OPEN_DIR=$(mktemp -d)
printf '#!/bin/sh\nif [ "${0##*/}" = xdg-open ]; then echo "$1"; else echo "${0##*/}"; fi >> "%s/opened.txt"\n' "$OPEN_DIR" > "$OPEN_DIR/xdg-open"
chmod +x "$OPEN_DIR/xdg-open"
ln -s xdg-open "$OPEN_DIR/www.onlinehelp.example"
export PATH="$OPEN_DIR:$PATH" TDOCXG_OPENED="$OPEN_DIR/opened.txt"
xvfb-run -a dotnet test tests/TDocxG.Tests --blame-hang-timeout 60s --blame-hang-dump-type none "$@"
