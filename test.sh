#!/usr/bin/env bash
# Builds and starts the site as start.sh does, runs the tests in tests/ against it, then stops it.
set -e
cd "$(dirname "$0")"
./start.sh &
site=$!
trap 'kill $site; wait $site' EXIT
curl -sf -o /dev/null --retry 120 --retry-connrefused --retry-delay 1 -H 'Accept-Language: en' http://127.0.0.1:8080/WebForm1.aspx
dotnet test tests
