#!/usr/bin/env bash
# Installs what the build, the tests and the start need that this Debian machine lacks. Run as root; safe to run again.
set -euo pipefail
cd "$(dirname "$0")/.."
packages="curl mono-complete postgresql mono-fastcgi-server4 nginx-light chromium chromium-driver"
missing=$(for p in $packages; do dpkg -s "$p" >/dev/null 2>&1 || echo "$p"; done)
if [ -n "$missing" ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
fi
[ -f src/node_modules/jquery/dist/jquery.min.js ] || (cd src && npm ci --no-audit --no-fund)
