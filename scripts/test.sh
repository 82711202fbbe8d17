#!/usr/bin/env bash
# Installs what is missing, builds, serves the site as scripts/start.sh does, runs the tests against it
# and stops the site again, whatever the outcome. The exit code is the tests'.
set -euo pipefail
cd "$(dirname "$0")/.."
export PORT=${PORT:-8080}
bash scripts/install.sh
dotnet build tests/Tests.vbproj
mkdir -p run
bash scripts/start.sh >run/start.log 2>&1 &
site=$!
trap 'rc=$?; kill $site 2>/dev/null; wait $site || true; exit $rc' EXIT
for _ in $(seq 180); do
    curl -sf -o /dev/null "http://127.0.0.1:$PORT/Login.aspx" && break
    kill -0 $site 2>/dev/null || { cat run/start.log; exit 1; }
    sleep 1
done
dotnet test tests/Tests.vbproj --no-build
