#!/usr/bin/env bash
# Starts the program as the handheld runs it, on the current DISPLAY: the handheld's folders
# (/e-yaz, /My Documents, /Program Files/obdeto) are prepared from the repo and the program runs
# in a working folder of its own (TALVILOR_CALISMA, default ~/talvilor) under MONO_IOMAP=all.
set -euo pipefail
kok=$(cd "$(dirname "$0")" && pwd)
dotnet build "$kok/src/talvilor.vbproj" -nologo -v q
dotnet build "$kok/stubs/Yazdir/Yazdir.vbproj" -nologo -v q
mkdir -p /e-yaz "/My Documents" "/Program Files/obdeto"
cp "$kok"/src/e-yaz/* /e-yaz/
cp "$kok/stubs/Yazdir/bin/Debug/net48/YAZDIR.exe" "/Program Files/obdeto/YAZDIR.EXE"
calisma=${TALVILOR_CALISMA:-$HOME/talvilor}
mkdir -p "$calisma"
cd "$calisma"
exec env MONO_IOMAP=all mono "$kok/src/bin/Debug/net48/talvilor.exe"
