#!/usr/bin/env bash
# Builds everything and runs all tests (xunit console runner under Mono and Xvfb, not in parallel).
set -euo pipefail
cd "$(dirname "$0")"
./setup-machine.sh
dotnet build tests/H2540MT.Tests/H2540MT.Tests.vbproj -o build/tests -v q -nologo
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48)
cp "$runner"/* build/tests/
cd build/tests
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe H2540MT.Tests.dll -parallel none -noshadow "$@"
