#!/bin/bash
# Installs what the build, the tests and the stand-ins need on a Debian machine (run as root).
set -e
pkgs="python3 openssl mono-complete libmono-sqlite4.0-cil xvfb xauth libgdiplus cups printer-driver-cups-pdf poppler-utils qpdf zip unzip xdg-utils"
missing=""
for p in $pkgs; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing
fi
