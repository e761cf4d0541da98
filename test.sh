#!/bin/bash
# Builds the program, its tests and the stand-in for drive C:, then runs the tests under Mono,
# on a display from Xvfb when none is set, with the stand-in preloaded.
set -e -o pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
cd "$ROOT"
export DOTNET_CLI_UI_LANGUAGE=en
dotnet build tests/Casoar.Tests.vbproj -nologo -v q
mkdir -p build
gcc -shared -fPIC -O2 -o build/drive_c.so stubs/drive_c.c -ldl
RUN=(dotnet test tests/Casoar.Tests.vbproj --no-build -nologo)
[ -n "$DISPLAY" ] || RUN=(xvfb-run -a "${RUN[@]}")
LD_PRELOAD="$ROOT/build/drive_c.so" "${RUN[@]}" "$@" 2>&1 | tee build/test.log
grep -E "^(Passed|Failed)! " build/test.log | tail -1 | sed -E 's/.*Failed: +([0-9]+), Passed: +([0-9]+).*/\2 passed, \1 failed/'
