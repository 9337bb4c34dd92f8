#!/bin/bash
# Starts the program here: the database and its SQL Server stand-in, the web-service stand-ins,
# then the program itself (under Xvfb where there is no display).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build FS.sln -nologo -v:q
[ -x db/start.sh ] && bash db/start.sh
[ -x stubs/start-services.sh ] && bash stubs/start-services.sh
export MONO_IOMAP=all
# The desktop programs the code starts by name (xdg-open, explorer.exe, iexplore.exe, calc.exe).
export PATH="$PWD/stubs/Escritorio/path:$PATH"
# The program is written for Spanish settings (dates are day-first).
export LANG=es_ES.UTF-8
cd 005_FS/src/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then exec mono FS.exe; else exec xvfb-run -a mono FS.exe; fi
