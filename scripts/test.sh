#!/bin/bash
# Builds src/ and runs the tests on a virtual display.
set -e
cd "$(dirname "$0")/.."
dotnet build src/Lannelor.vbproj -nologo -v q
xvfb-run -a dotnet test tests/Lannelor.Tests/Lannelor.Tests.vbproj -nologo
