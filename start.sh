#!/usr/bin/env bash
# Builds the site and serves src/ at http://127.0.0.1:8080/ until stopped.
set -e
cd "$(dirname "$0")"
dotnet build src/vbSatelliteSnippet.vbproj
run=$(mktemp -d)
trap 'exit 0' INT TERM
trap 'kill $(jobs -p) 2>/dev/null; wait; rm -rf "$run"' EXIT
fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 &
nginx -p "$run" -c "$PWD/nginx.conf" &
wait -n
