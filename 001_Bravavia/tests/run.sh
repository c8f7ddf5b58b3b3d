#!/bin/bash
# Compila el programa, 002_My, el servidor de stubs y las pruebas, y ejecuta las pruebas
# (una a la vez) bajo Mono. Sin DISPLAY se abre un Xvfb con icewm (su bandeja del sistema).
set -eo pipefail
cd "$(dirname "$0")/../.."
if [ -z "${DISPLAY:-}" ]; then
    exec xvfb-run -a -s "-screen 0 1280x1024x24" env BRAVAVIA_WM=1 bash "$0" "$@"
fi
if [ -n "${BRAVAVIA_WM:-}" ]; then
    icewm >/dev/null 2>&1 &
    trap 'kill %1 2>/dev/null || true' EXIT
fi
dotnet build 002_My/src/App.vbproj -nologo -v q -clp:ErrorsOnly
dotnet build stubs/ServidorWeb/ServidorWeb.vbproj -nologo -v q -clp:ErrorsOnly
dotnet build 001_Bravavia/tests/Bravavia.Tests.vbproj -nologo -v q -clp:ErrorsOnly
export MONO_IOMAP=all
# El runner va junto a las pruebas, para que la carpeta del programa (log, Update) sea la suya.
BIN=001_Bravavia/tests/bin/Debug/net48
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/* "$BIN"/
RUNNER="$BIN/xunit.console.exe"
set +e
mono --debug "$RUNNER" "$BIN"/Bravavia.Tests.dll -parallel none -maxthreads 1 -noshadow -noappdomain "$@" | tee /tmp/bravavia-pruebas.log
RC=${PIPESTATUS[0]}
set -e
grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' /tmp/bravavia-pruebas.log | tail -1 |
    awk -F'[:,] *' '{ printf "%d passed, %d failed, %d skipped\n", $2 - $4 - $6 - $8, $4 + $6, $8 }'
exit $RC
