#!/bin/bash
# run.sh: builds (once) and starts the eSocial stand-in (EsocialStub.vb) on this machine.
# Usage: run.sh [prefix, default https://localhost:8443/] [folder for the received batches]
# The HTTPS certificate of the port must exist first: make-cert.sh (same port).
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
PREFIX=${1:-https://localhost:8443/}
PORT=$(echo "$PREFIX" | sed -E 's#^[a-z]+://[^:/]+:?([0-9]*)/.*#\1#')
if [ ! -f "$HOME/.config/.mono/httplistener/${PORT:-443}.cer" ]; then
    echo "no HTTPS certificate for port ${PORT:-443}: run $HERE/make-cert.sh first" >&2
    exit 1
fi
if [ ! -f "$HERE/bin/EsocialStub.exe" ] || [ "$HERE/EsocialStub.vb" -nt "$HERE/bin/EsocialStub.exe" ]; then
    dotnet build "$HERE/EsocialStub.vbproj" -nologo -clp:ErrorsOnly -o "$HERE/bin" >&2
fi
exec mono "$HERE/bin/EsocialStub.exe" "$PREFIX" "${2:-$PWD/esocial-lotes}"
