#!/usr/bin/env bash
# Compila y arranca el programa bajo Mono en español de México (en Xvfb si no hay pantalla), con
# PostgreSQL y el sustituto de SQL Server (.ci/servicios.sh), que se detienen al cerrarlo. El
# sustituto del Explorador de Windows (stubs/Explorer) va en PATH.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/cyleDor.vbproj -c Release
source .ci/servicios.sh
export LANG=es_MX.UTF-8
export PATH="$PWD/stubs/Explorer:$PATH"
if [ -n "${DISPLAY:-}" ]; then
    mono src/bin/Release/net48/cyleDor.exe
else
    xvfb-run -a -s "-screen 0 1280x1024x24" mono src/bin/Release/net48/cyleDor.exe
fi
