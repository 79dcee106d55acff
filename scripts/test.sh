#!/bin/bash
# Builds src/ and runs the tests on a virtual display, with the PDF printer set up for the reports.
set -e
cd "$(dirname "$0")/.."
export LANNELOR_PDF=${LANNELOR_PDF:-/tmp/lannelor-pdf}
bash scripts/printer.sh "$LANNELOR_PDF"
dotnet build src/Lannelor.vbproj -nologo -v q
xvfb-run -a dotnet test tests/Lannelor.Tests/Lannelor.Tests.vbproj -nologo --blame-hang-timeout 5m
