#!/usr/bin/env bash
# Starts the stand-in company database (PostgreSQL, port 5433, data in $JK_PGDATA) on this
# machine and loads stubs/baza.sql into the database jk_optima when it is not there yet;
# with --fresh it loads it anew. src/App.config points the program at it. The cluster is UTF8
# in C.UTF-8 whatever the caller's locale, so that citext folds the case of Polish letters too.
set -e
cd "$(dirname "$0")"
DANE=${JK_PGDATA:-/tmp/jk_optima_pg}
BIN=$(ls -d /usr/lib/postgresql/*/bin | tail -n 1)
jako() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }
if [ ! -f "$DANE/PG_VERSION" ]; then
  mkdir -p "$DANE"
  [ "$(id -u)" = 0 ] && chown postgres "$DANE"
  jako "$BIN/initdb" -D "$DANE" -U postgres -A trust -E UTF8 --locale=C.UTF-8 >/dev/null
fi
if ! "$BIN/pg_isready" -q -h localhost -p 5433; then
  # lock files left by a server that no longer runs (their PID may now be another process)
  rm -f "$DANE/postmaster.pid" /tmp/.s.PGSQL.5433.lock
  jako "$BIN/pg_ctl" -D "$DANE" -l "$DANE/log" -w -o "-p 5433 -k /tmp" start >/dev/null
fi
PSQL="env PGOPTIONS=-cclient_min_messages=warning $BIN/psql -h localhost -p 5433 -U postgres -v ON_ERROR_STOP=1 -q"
if [ "$1" = "--fresh" ]; then $PSQL -c "DROP DATABASE IF EXISTS jk_optima WITH (FORCE)"; fi
if ! $PSQL -tAc "SELECT 1 FROM pg_database WHERE datname = 'jk_optima'" | grep -q 1; then
  $PSQL -c "CREATE DATABASE jk_optima"
  $PSQL -d jk_optima -f baza.sql
fi
