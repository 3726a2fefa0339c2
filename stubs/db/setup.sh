#!/usr/bin/env bash
# Stand-in for the shop's Oracle server: a local PostgreSQL with the schema and the sample data.
# Usage: stubs/db/setup.sh [DBNAME] [--reset]   (default sk0209; --reset drops and reloads it)
set -e
here=$(cd "$(dirname "$0")" && pwd)
db=${1:-sk0209}
if ! command -v pg_ctlcluster >/dev/null 2>&1; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq postgresql >/dev/null
fi
ver=$(ls /etc/postgresql | sort -n | tail -1)
pg_ctlcluster "$ver" main status >/dev/null 2>&1 || pg_ctlcluster "$ver" main start
for i in $(seq 1 30); do su postgres -c "psql -qtAc 'select 1'" >/dev/null 2>&1 && break; sleep 1; done
psql_pg() { su postgres -c "psql -v ON_ERROR_STOP=1 -qtA $*"; }
[ "$(psql_pg "-c \"select 1 from pg_roles where rolname='sk0209'\"")" = 1 ] ||
  psql_pg "-c \"create user sk0209 password 'sk0209'\""
if [ "$2" = "--reset" ]; then psql_pg "-c \"drop database if exists $db\""; fi
if [ "$(psql_pg "-c \"select 1 from pg_database where datname='$db'\"")" != 1 ]; then
  psql_pg "-c \"create database $db owner sk0209\""
  export PGPASSWORD=sk0209
  psql -v ON_ERROR_STOP=1 -q -h 127.0.0.1 -U sk0209 -d "$db" -f "$here/../../src/DB/schema.sql"
  psql -v ON_ERROR_STOP=1 -q -h 127.0.0.1 -U sk0209 -d "$db" -f "$here/sample.sql"
fi
# Oracle's one-row DUAL, which the program's SELECTs of values alone read from
PGPASSWORD=sk0209 PGOPTIONS="-c client_min_messages=warning" psql -v ON_ERROR_STOP=1 -q -h 127.0.0.1 -U sk0209 -d "$db" \
  -c "CREATE TABLE IF NOT EXISTS DUAL AS SELECT 'X'::VARCHAR(1) AS DUMMY"
