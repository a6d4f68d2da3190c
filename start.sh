#!/usr/bin/env bash
# Starts DORVANEX against the local MariaDB (under Xvfb where there is no display).
set -eu
cd "$(dirname "$0")"
bash db/up.sh
dotnet build 001_DRANENIX/src/DRANENIX.vbproj -c Release -nologo -v q
export MONO_IOMAP=all
exe=001_DRANENIX/src/bin/Release/net48/DRANENIX.exe
if [ -n "${DISPLAY:-}" ]; then mono $exe; else xvfb-run -a mono $exe; fi
