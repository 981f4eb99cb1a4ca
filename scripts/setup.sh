#!/bin/bash
# Installs (Debian packages) and starts what SalesPacking MES needs on this machine: Mono and Xvfb,
# MariaDB with db/mariadb.sql, PostgreSQL with the MES tables (scripts/pg.sh), CUPS with the two
# label queues (scripts/printers.sh), the MES API stand-in (scripts/mes-api.sh) and the scale
# stand-in's serial port (scripts/scale.sh). Idempotent.
set -e
cd "$(dirname "$0")/.."
export DEBIAN_FRONTEND=noninteractive
need=""
for p in mono-devel libmono-system-windows-forms4.0-cil xvfb fonts-nanum mariadb-server postgresql socat cups cups-client cups-bsd curl; do
    dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
    apt-get update -qq
    apt-get install -y -qq $need >/dev/null
fi
service mariadb start >/dev/null
mysql < db/mariadb.sql
bash scripts/pg.sh
bash scripts/printers.sh
bash scripts/mes-api.sh
bash scripts/scale.sh
dotnet build stubs/scale/ScaleStub.vbproj -nologo -v q >/dev/null
