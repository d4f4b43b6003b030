#!/usr/bin/env bash
# Creates the database of App.config's KoumuDB setting (or the one named) from db/schema.sql and
# db/sample.sql.
set -euo pipefail
db=${1:-jidoukatsudo}
here=$(cd "$(dirname "$0")" && pwd)
psql_su() { if [ "$(id -u)" = 0 ]; then su postgres -c "psql -v ON_ERROR_STOP=1 -q $*"; else psql -v ON_ERROR_STOP=1 -q "$@"; fi; }
psql_su -c "\"DROP DATABASE IF EXISTS $db\""
psql_su -c "\"DO \\\$\\\$BEGIN IF NOT EXISTS (SELECT FROM pg_roles WHERE rolname='jidou') THEN CREATE ROLE jidou LOGIN PASSWORD 'jidou'; END IF; END\\\$\\\$\""
psql_su -c "\"CREATE DATABASE $db OWNER jidou ENCODING 'UTF8' TEMPLATE template0\""
export PGPASSWORD=jidou
for f in schema.sql sample.sql; do
  psql -v ON_ERROR_STOP=1 -q -h 127.0.0.1 -U jidou -d "$db" -f "$here/$f"
done
