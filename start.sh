#!/bin/bash
# Builds and starts the site at http://127.0.0.1:8080/step1.aspx with the postal service stand-in; Ctrl-C or TERM ends all it started.
set -e
cd "$(dirname "$0")"
ROOT="$PWD"
dotnet build src/App.vbproj
dotnet build stubs/usps/Usps.vbproj
[ -f src/App_Data/aspnetdb.sqlite ] || sqlite3 src/App_Data/aspnetdb.sqlite < src/App_Data/schema.sql
mkdir -p src/App_Data/Mail .run/tmp
PIDS=()
trap 'kill "${PIDS[@]}" 2>/dev/null; wait' EXIT
dotnet stubs/usps/bin/Debug/net10.0/Usps.dll & PIDS+=($!)
(cd src && PATH="$ROOT/stubs:$PATH" exec fastcgi-mono-server4 /applications=/:"$ROOT/src" /socket=tcp:127.0.0.1:9000) & PIDS+=($!)
nginx -p "$ROOT/.run/" -c "$ROOT/nginx.conf" -g 'daemon off;' & PIDS+=($!)
echo "Started: http://127.0.0.1:8080/step1.aspx (PIDs ${PIDS[*]})"
wait
