#!/usr/bin/env bash
# Starts the site with start.sh, runs the tests against it over HTTP, then stops the site.
set -euo pipefail
cd "$(dirname "$0")"
export PORT=${PORT:-8080}
log=$(mktemp)
setsid ./start.sh > "$log" 2>&1 &
site=$!
trap 'kill -- -$site 2> /dev/null; wait $site 2> /dev/null || true' EXIT
until curl -sf -o /dev/null "http://127.0.0.1:$PORT/logon.aspx"; do
    kill -0 $site 2> /dev/null || { cat "$log"; exit 1; }
    sleep 1
done
dotnet test tests
