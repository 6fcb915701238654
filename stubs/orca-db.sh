#!/usr/bin/env bash
# Stand-in for the ORCA receipt system's database: a throw-away PostgreSQL cluster on
# 127.0.0.1:5432 (user orca, password orca, database orca) holding only the tables and columns
# that the program's SQL names, with sample data (orca-db.sql).
#   stubs/orca-db.sh start   make a new cluster, start it and load orca-db.sql
#   stubs/orca-db.sh stop    stop it
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
bin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
dir=${ORCA_DB_DIR:-/tmp/orca-db}
as_pg() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }

if [ -f "$dir/data/postmaster.pid" ]; then
  as_pg "$bin/pg_ctl" -D "$dir/data" -m fast -w stop >/dev/null || true
fi
[ "${1:-start}" = stop ] && exit 0

# A cluster that the postgresql package started would hold the port.
if command -v pg_lsclusters >/dev/null; then
  pg_lsclusters -h | awk '$3 == 5432 && $4 == "online" {print $1, $2}' | while read -r ver name; do
    pg_ctlcluster "$ver" "$name" stop || true
  done
fi

rm -rf "$dir"
mkdir -p "$dir"
[ "$(id -u)" = 0 ] && chown postgres "$dir"
echo orca > "$dir/pw"
as_pg "$bin/initdb" -D "$dir/data" -U orca --pwfile="$dir/pw" -A scram-sha-256 -E UTF8 --locale=C >/dev/null
as_pg "$bin/pg_ctl" -D "$dir/data" -l "$dir/log" -w \
  -o "-c listen_addresses=127.0.0.1 -c port=5432 -c unix_socket_directories=$dir" start >/dev/null
PGPASSWORD=orca "$bin/psql" -q -h 127.0.0.1 -U orca -d postgres -c "CREATE DATABASE orca"
PGPASSWORD=orca "$bin/psql" -q -h 127.0.0.1 -U orca -d orca -v ON_ERROR_STOP=1 -f "$here/orca-db.sql"
echo "ORCA stand-in database on 127.0.0.1:5432"
