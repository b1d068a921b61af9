#!/bin/bash
# Starts QuareVik with its stand-ins: the SQL Server stand-in (stubs/sqlserver.sh), a build of the
# program when there is none yet or the sources are newer, then `mono QuareVik.exe` on the current
# DISPLAY (any X display; Xvfb works).
# Usage: stubs/run.sh            (ARTIFACTS=<dir> builds into <dir> instead of src/bin)
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
ROOT=$(dirname "$HERE")
if [ -n "$ARTIFACTS" ]; then
    EXE=$ARTIFACTS/bin/QuareVik/release/QuareVik.exe; OUT=(--artifacts-path "$ARTIFACTS")
else
    EXE=$ROOT/src/bin/Release/net48/QuareVik.exe; OUT=()
fi
[ -n "$DISPLAY" ] || { echo "DISPLAY is not set: start an X display (e.g. Xvfb :22 &; export DISPLAY=:22)" >&2; exit 1; }

"$HERE/sqlserver.sh"

if [ ! -f "$EXE" ] || [ -n "$(find "$ROOT/src" "$HERE/LiveLineD20" -newer "$EXE" -type f -not -path '*/bin/*' -not -path '*/obj/*' \( -name '*.vb' -o -name '*.resx' -o -name '*.vbproj' -o -name '*.config' \) -print -quit)" ]; then
    MSBUILDDISABLENODEREUSE=1 UseSharedCompilation=false DOTNET_CLI_USE_MSBUILD_SERVER=0 \
        dotnet build "$ROOT/src/QuareVik.vbproj" -c Release "${OUT[@]}" -nologo -v q
fi

cd "$(dirname "$EXE")"
MONO_IOMAP=all exec mono QuareVik.exe
