#!/bin/bash
# Starts the program: installs what is missing, starts MariaDB, builds 004 and runs it
# under Mono (inside Xvfb when there is no display). The databases are created from the
# scripts in Database/ on the first run.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
dotnet build 004_GestionaleSemplice/src/GestionaleSemplice.vbproj -nologo -v q -clp:ErrorsOnly
cd 004_GestionaleSemplice/src/bin/Debug/net48
export MONO_IOMAP=all
if [ -z "$DISPLAY" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" mono GestionaleSemplice.exe "$@"; fi
exec mono GestionaleSemplice.exe "$@"
