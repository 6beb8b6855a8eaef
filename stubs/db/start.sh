#!/usr/bin/env bash
# Starts the stand-in database (Debian's PostgreSQL cluster) on 127.0.0.1 and lays the schema in
# database mt5032 (or $MT5032_DB); with --sample, the sample data set too.
set -e
db=${MT5032_DB:-mt5032}
here=$(cd "$(dirname "$0")" && pwd)
ver=$(ls /usr/lib/postgresql | sort -n | tail -1)
pg_lsclusters -h | grep -q "^$ver main" || pg_createcluster "$ver" main >/dev/null
pg_ctlcluster "$ver" main start 2>/dev/null || true
for i in $(seq 30); do pg_isready -h 127.0.0.1 -q && break; sleep 1; done
su postgres -c "psql -qtc \"SELECT 1 FROM pg_roles WHERE rolname='mt5032'\"" | grep -q 1 ||
  su postgres -c "psql -qc \"CREATE ROLE mt5032 LOGIN PASSWORD 'mt5032'\""
su postgres -c "psql -qtc \"SELECT 1 FROM pg_database WHERE datname='$db'\"" | grep -q 1 ||
  su postgres -c "createdb -O mt5032 $db"
export PGPASSWORD=mt5032 PGOPTIONS="-c client_min_messages=warning"
psql -q -h 127.0.0.1 -U mt5032 -d "$db" -v ON_ERROR_STOP=1 -f "$here/schema.sql"
if [ "$1" = "--sample" ]; then
  psql -q -h 127.0.0.1 -U mt5032 -d "$db" -v ON_ERROR_STOP=1 -f "$here/sample.sql"
fi
