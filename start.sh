#!/usr/bin/env bash
# Starts DORVANEX against the local MariaDB (under Xvfb where there is no display).
set -eu
cd "$(dirname "$0")"
bash db/up.sh
dotnet build DRANENIX/DRANENIX.vbproj -c Release -nologo -v q
export MONO_IOMAP=all
# The program reads its logos and marker images from Images/ under the working folder.
cd DRANENIX/bin/Release/net48
if [ -n "${DISPLAY:-}" ]; then mono DRANENIX.exe; else xvfb-run -a mono DRANENIX.exe; fi
