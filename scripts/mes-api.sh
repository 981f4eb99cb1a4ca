#!/bin/bash
# Starts the MES API stand-in (stubs/mes-api) in the background on localhost, building it first when
# needed; does nothing when it already answers. It serves the MES PostgreSQL tables (scripts/pg.sh).
# Environment: MES_PORT (5080), MES_USER / MES_PASSWORD (the account it accepts, default
# packing / packing), MES_PG (Npgsql connection string). Log: /tmp/mes-api.log
set -e
cd "$(dirname "$0")/.."
export MES_PORT=${MES_PORT:-5080} MES_USER=${MES_USER:-packing} MES_PASSWORD=${MES_PASSWORD:-packing}
curl -s -o /dev/null "http://localhost:$MES_PORT/" && exit 0
DLL=stubs/mes-api/bin/Release/net10.0/mes-api.dll
if [ ! -f "$DLL" ] || [ -n "$(find stubs/mes-api -name '*.vb*' -newer "$DLL")" ]; then
    dotnet build -c Release stubs/mes-api/mes-api.vbproj >/tmp/mes-api-build.log 2>&1 || { cat /tmp/mes-api-build.log; exit 1; }
fi
nohup dotnet "$DLL" >/tmp/mes-api.log 2>&1 3>&- 4>&- 5>&- 6>&- 7>&- 8>&- 9>&- &
for i in $(seq 50); do
    curl -s -o /dev/null "http://localhost:$MES_PORT/" && exit 0
    sleep 0.2
done
echo "MES API stand-in did not start (see /tmp/mes-api.log)" >&2
exit 1
