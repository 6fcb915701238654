#!/usr/bin/env bash
# Starts the program as a user runs it here: builds it, starts the stand-in ORCA database and
# the stand-in update page from stubs/, then runs the exe under Mono (DISPLAY must be set).
set -euo pipefail
cd "$(dirname "$0")"
top=$(pwd)
dotnet build src -nologo -v q
bash stubs/orca-db.sh start
python3 stubs/update-server.py 8079 1.0.0 &
trap 'kill $!; bash "$top/stubs/orca-db.sh" stop' EXIT
cd src/bin/Debug/net48
LANG=ja_JP.UTF-8 MONO_IOMAP=all http_proxy=http://127.0.0.1:8079 mono ORCAByomeiUpdate.exe
