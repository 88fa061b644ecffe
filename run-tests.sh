#!/usr/bin/env bash
# Builds everything and runs all tests (xunit console runner under Mono and Xvfb, not in parallel).
set -euo pipefail
cd "$(dirname "$0")"
./setup-machine.sh
dotnet build tests/H2540MT.Tests/H2540MT.Tests.vbproj -o build/tests -v q -nologo
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48)
cp "$runner"/* build/tests/
Xvfb :91 -screen 0 1280x1024x24 >/dev/null 2>&1 &
xvfb=$!
trap 'kill $xvfb 2>/dev/null' EXIT
sleep 1
cd build/tests
DISPLAY=:91 MONO_IOMAP=all mono xunit.console.exe H2540MT.Tests.dll -parallel none -noshadow "$@"
