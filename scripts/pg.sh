#!/bin/bash
# Starts the local PostgreSQL 15 cluster, creates the MES role "packing" and database "mes"
# (as in src/App.config PgConnection) when missing, and loads db/mes-postgres.sql. Idempotent.
set -e
cd "$(dirname "$0")/.."
pg_ctlcluster 15 main status >/dev/null 2>&1 || pg_ctlcluster 15 main start
su postgres -c "psql -tAc \"SELECT 1 FROM pg_roles WHERE rolname = 'packing'\"" | grep -q 1 ||
    su postgres -c "psql -c \"CREATE ROLE packing LOGIN PASSWORD 'packing'\""
su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = 'mes'\"" | grep -q 1 ||
    su postgres -c "psql -c \"CREATE DATABASE mes OWNER packing\""
PGPASSWORD=packing psql -q -h localhost -U packing -d mes -v ON_ERROR_STOP=1 -f db/mes-postgres.sql
