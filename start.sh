#!/usr/bin/env bash
# Builds and starts H2540MT against the local PostgreSQL (under Xvfb only where there is no display).
set -euo pipefail
cd "$(dirname "$0")"
./setup-machine.sh
dotnet build src/SalesGridLayout.vbproj -o build -v q -nologo
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :0 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  export DISPLAY=:0
  sleep 1
fi
cd build
MONO_IOMAP=all exec mono H2540MT.exe "$@"
