#!/usr/bin/env bash
# Builds if needed, starts the server replacement on a free loopback port, then the program
# against it with the stand-in identity (in the real system the control center supplies these).
# Extra arguments go to the program, e.g. "bash start.sh WAR303".
set -e
cd "$(dirname "$0")"
dotnet build NORVELOR.sln -nologo -v q >/dev/null
export MONO_IOMAP=all
# US culture (amounts), and a one-byte default encoding so documents are written byte for byte.
export LANG=en_US.ISO-8859-1
# The control center's job menu (Finance Reports) is the stand-in in stubs/qssjobmenu.
export TELTANOR_PATHEXE=${TELTANOR_PATHEXE:-$PWD/stubs/qssjobmenu/bin}
log=$(mktemp)
mono stubs/WarrantServer/bin/Debug/net48/WarrantServer.exe 0 >"$log" &
server=$!
trap 'kill $server 2>/dev/null; rm -f "$log"' EXIT
until grep -q '^listening' "$log"; do sleep 0.2; done
port=$(awk '/^listening/ {print $2}' "$log")
keys=(PORT=$port SID=1 HOST=127.0.0.1 USER=${NORVELOR_USER:-CLERK} DI=${NORVELOR_DI:-05} YR=${NORVELOR_YR:-26})
# An argument with a comma switches the program to the comma-delimited form: the keys follow it.
case "$*" in *,*) keys=("${keys[@]/%/,}") ;; esac
mono src/bin/Debug/net48/NORVELOR.exe "${keys[@]}" "$@"
