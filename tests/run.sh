#!/usr/bin/env bash
# Builds the program and its tests, starts the stand-in ORCA database from stubs/, and runs the
# tests under Xvfb with the locale and path mapping that the program's date and path code needs.
set -euo pipefail
cd "$(dirname "$0")/.."
top=$(pwd)
dotnet build tests -nologo -v q
bash stubs/orca-db.sh start
trap 'bash "$top/stubs/orca-db.sh" stop' EXIT
cd tests/bin/Debug/net48
LANG=ja_JP.UTF-8 MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" \
  mono xunit.console.exe ORCAByomeiUpdate.Tests.dll -noshadow -appdomains denied -parallel none
