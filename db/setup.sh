#!/usr/bin/env bash
# Prepares the database the site and its tests use: starts the PostgreSQL cluster if it is down,
# creates the role and the database if missing, and loads db/schema.sql into a new database.
# Run as root. The role, password and database are those of the "CAS" connection string in src/Web.config.
set -euo pipefail
cd "$(dirname "$0")"
read -r version cluster status < <(pg_lsclusters -h | awk 'NR == 1 {print $1, $2, $4}')
[ "$status" = online ] || pg_ctlcluster "$version" "$cluster" start
as_postgres() { runuser -u postgres -- "$@"; }
as_postgres psql -tAc "SELECT 1 FROM pg_roles WHERE rolname = 'cas'" | grep -q 1 ||
    as_postgres psql -qc "CREATE ROLE cas LOGIN PASSWORD 'cas'"
if ! as_postgres psql -tAc "SELECT 1 FROM pg_database WHERE datname = 'cas_bloodbank'" | grep -q 1; then
    as_postgres createdb -O cas cas_bloodbank
    PGPASSWORD=cas psql -h localhost -U cas -d cas_bloodbank -v ON_ERROR_STOP=1 -q -f schema.sql
fi
