#!/usr/bin/env bash
# Local PostgreSQL, the stand-in for the Oracle server: creates the cluster DIR on first use and
# starts it on 127.0.0.1:PORT (trust authentication, user postgres).
#   bash stubs/pg.sh DIR PORT
set -eu
dir=$1 port=$2
as_pg() { if [ "$(id -u)" = 0 ]; then su postgres -s /bin/bash -c "$*"; else bash -c "$*"; fi; }
export PATH="$PATH:$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | tail -n 1)"
mkdir -p "$dir"
[ "$(id -u)" = 0 ] && chown postgres "$dir"
[ -f "$dir/PG_VERSION" ] || as_pg "initdb -D '$dir' -U postgres -A trust -E UTF8 --locale=C.UTF-8 >/dev/null"
if ! as_pg "pg_ctl -D '$dir' status" >/dev/null 2>&1; then
  as_pg "pg_ctl -D '$dir' -l '$dir/server.log' -w -o \"-p $port -k /tmp -c listen_addresses=127.0.0.1\" start >/dev/null"
fi
