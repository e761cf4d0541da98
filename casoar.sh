#!/bin/bash
# Builds what is missing, then starts the program under Mono in its working folder
# ($CASOAR_HOME, ~/casoar by default), with the stand-in for drive C: preloaded.
set -e
ROOT=$(cd "$(dirname "$0")" && pwd)
WORK=${CASOAR_HOME:-$HOME/casoar}
dotnet build "$ROOT/src/Casoar.vbproj" -nologo -v q
mkdir -p "$ROOT/build"
[ "$ROOT/build/drive_c.so" -nt "$ROOT/stubs/drive_c.c" ] || gcc -shared -fPIC -O2 -o "$ROOT/build/drive_c.so" "$ROOT/stubs/drive_c.c" -ldl
mkdir -p "$WORK/C:/Casoar/Images"
cd "$WORK"
[ -f C:/Casoar/Casoar.ini ] || cp "$ROOT/src/Casoar.ini" C:/Casoar/Casoar.ini
[ -f C:/Casoar/Casoar.accdb ] || sqlite3 C:/Casoar/Casoar.accdb < "$ROOT/src/Casoar.sql"
LD_PRELOAD="$ROOT/build/drive_c.so" exec mono "$ROOT/src/bin/Debug/net48/Casoar.exe" "$@"
