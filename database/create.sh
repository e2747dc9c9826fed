#!/usr/bin/env bash
# Creates the program's database on the local PostgreSQL 15 (the stand-in for SQL Server):
# starts the cluster if it is down, makes the login the program's connection string names
# (User ID=sa;Password=telrilio over TCP on 127.0.0.1), drops and creates the database
# `telrilio` (or the name given as $1), and loads stubs/SqlServer/compat.sql, database/schema.sql
# and database/seed.sql. Run it as root (or as postgres); it is quick and can be run again.
# With --keep first (the program's start, ./run), an existing database is left as it is.
set -eu
cd "$(dirname "$0")/.."
KEEP=0
if [ "${1:-}" = --keep ]; then KEEP=1; shift; fi
DB="${1:-telrilio}"
ROLE=sa
PASS=telrilio

as_pg() {
  if [ "$(id -un)" = postgres ]; then "$@"; else su postgres -s /bin/bash -c "$(printf '%q ' "$@")"; fi
}

if ! pg_lsclusters -h 2>/dev/null | awk '$1=="15" && $2=="main" {print $4}' | grep -q online; then
  # The server must not keep the descriptors of the caller (flock's /tmp/build.lock stays held).
  if [ "$(id -u)" = 0 ]; then pg_ctlcluster 15 main start 3>&- 4>&- 5>&- 6>&- 7>&- 8>&- 9>&-
  else as_pg pg_ctlcluster 15 main start 3>&- 4>&- 5>&- 6>&- 7>&- 8>&- 9>&-; fi
fi
for i in $(seq 1 50); do as_pg pg_isready -q -h /var/run/postgresql && break; sleep 0.2; done

psql_pg() { as_pg psql -X -q -v ON_ERROR_STOP=1 -h /var/run/postgresql "$@"; }

if [ "$KEEP" = 1 ] && [ "$(psql_pg -d postgres -tA -c "SELECT 1 FROM pg_database WHERE datname = '$DB'")" = 1 ]; then
  echo "database $DB kept"
  exit 0
fi

psql_pg -d postgres >/dev/null <<SQL
SET client_min_messages = warning;
DO \$\$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_roles WHERE rolname = '$ROLE') THEN
    CREATE ROLE $ROLE LOGIN SUPERUSER PASSWORD '$PASS';
  ELSE
    ALTER ROLE $ROLE LOGIN SUPERUSER PASSWORD '$PASS';
  END IF;
END \$\$;
SELECT pg_terminate_backend(pid) FROM pg_stat_activity WHERE datname = '$DB' AND pid <> pg_backend_pid();
DROP DATABASE IF EXISTS "$DB";
CREATE DATABASE "$DB" OWNER $ROLE ENCODING 'UTF8' TEMPLATE template0;
SQL

# Loaded as the program's own login, so that every object belongs to it.
export PGPASSWORD="$PASS"
load() {
  PGOPTIONS="-c client_min_messages=warning" psql -X -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U "$ROLE" -d "$DB" -f "$1" >/dev/null || { echo "create.sh: loading $1 failed" >&2; exit 1; }
}
load stubs/SqlServer/compat.sql
load database/schema.sql
load database/seed.sql
echo "database $DB ready (User ID=$ROLE;Password=$PASS;Data Source=127.0.0.1)"
