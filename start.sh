#!/bin/bash
# Starts the Wire List Translator under Mono, in Xvfb when there is no display. Its settings files
# (the program's Windows paths, as plain file names) land in the folder it is started from.
set -e
ROOT="$(cd "$(dirname "$0")" && pwd)"
EXE="$ROOT/WireListTranslator/src/bin/Debug/WireListTranslator.exe"
[ -f "$EXE" ] || dotnet build "$ROOT/WireListTranslator.slnx" -nologo -v q
if [ -z "$DISPLAY" ]; then
    exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$EXE"
else
    exec mono "$EXE"
fi
