#!/usr/bin/env bash
# Installs what a new machine lacks (Mono with Windows Forms, Xvfb and a window manager for the
# tests, PostgreSQL), starts the project's own PostgreSQL cluster on localhost:5433 and creates
# the database given (default srt) with the schema and the stand-in data when it is missing.
# FRESH=1 drops that database first.
set -eu
cd "$(dirname "$0")"
need=""
command -v mono >/dev/null || need="$need mono-devel"
[ -e /usr/lib/mono/4.5/System.Windows.Forms.dll ] || need="$need libmono-system-windows-forms4.0-cil"
command -v xvfb-run >/dev/null || need="$need xvfb"
command -v openbox >/dev/null || need="$need openbox"
ls /usr/lib/postgresql/*/bin/initdb >/dev/null 2>&1 || need="$need postgresql"
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
bin=$(ls -d /usr/lib/postgresql/*/bin | tail -n 1)
data=${SRT_PGDATA:-/tmp/srt-pgdata}
as=""
[ "$(id -u)" = 0 ] && as="runuser -u postgres --"
if [ ! -s "$data/PG_VERSION" ]; then
  mkdir -p "$data"
  if [ -n "$as" ]; then chown postgres "$data"; fi
  $as "$bin/initdb" -D "$data" -A trust -U postgres >/dev/null
fi
# Nothing answering on the port means a lock file left by a server that was never shut down is stale.
if ! "$bin/pg_isready" -q -h localhost -p 5433; then
  rm -f "$data/postmaster.pid"
  $as "$bin/pg_ctl" -D "$data" -o "-p 5433 -k /tmp -c listen_addresses=localhost" -l "$data/log" -w start >/dev/null
fi
db=${1:-srt}
psql="psql -h localhost -p 5433 -U postgres -v ON_ERROR_STOP=1 -q"
[ "${FRESH:-0}" = 1 ] && $psql -d postgres -c "drop database if exists $db"
if [ -z "$($psql -d postgres -tAc "select 1 from pg_database where datname='$db'")" ]; then
  $psql -d postgres -c "create database $db"
  for f in src/schema.sql stubs/sqlserver.sql stubs/masterdata.sql; do $psql -d "$db" -f "$f"; done
fi
