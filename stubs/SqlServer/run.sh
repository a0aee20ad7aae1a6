#!/usr/bin/env bash
# Stand-in for Microsoft SQL Server (a TDS server that hands T-SQL on to PostgreSQL 15): starts it here.
#
#   stubs/SqlServer/run.sh                    make sure PostgreSQL runs, build, start the stand-in in the
#                                             background on 127.0.0.1:$SQLSTUB_PORT and wait until it accepts
#                                             connections (idempotent: a running stand-in is left running)
#   stubs/SqlServer/run.sh --load DB f.sql..  make sure PostgreSQL runs, build, then load T-SQL script files
#                                             (batches separated by GO) into database DB, created if missing
#   stubs/SqlServer/run.sh --init DB f.sql..  the same, only when database DB does not exist yet
#   stubs/SqlServer/run.sh --stop             stop the stand-in and its PostgreSQL cluster
#
# Settings (environment): BRIROBEX_STATE (default /tmp/brirobex; the PostgreSQL cluster lives in
# $BRIROBEX_STATE/pg, the log in $BRIROBEX_STATE/sqlserver.log, BACKUP files in $BRIROBEX_STATE/backup),
# SQLSTUB_PORT (TDS port, default 1433), SQLSTUB_PGPORT (PostgreSQL port, default 55432).
# Needs Debian's postgresql-15 and the .NET SDK; works as root (PostgreSQL then runs as user postgres).
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
state=${BRIROBEX_STATE:-/tmp/brirobex}
port=${SQLSTUB_PORT:-1433}
pgport=${SQLSTUB_PGPORT:-55432}
pgbin=/usr/lib/postgresql/15/bin
pgdir=$state/pg
dll=$state/sqlserver-bin/bin/SqlServer/release/SqlServer.dll
export SQLSTUB_PG="Host=127.0.0.1;Port=$pgport;Username=postgres"
export SQLSTUB_BACKUP_DIR=$state/backup PG_DUMP=$pgbin/pg_dump
mkdir -p "$state"

as_pg() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }

if [ "${1:-}" = --stop ]; then
  [ -f "$state/sqlserver.pid" ] && kill "$(cat "$state/sqlserver.pid")" 2>/dev/null || true
  rm -f "$state/sqlserver.pid"
  [ -d "$pgdir/data" ] && as_pg "$pgbin/pg_ctl" -D "$pgdir/data" -m fast stop >/dev/null 2>&1 || true
  exit 0
fi

# PostgreSQL: a cluster of the project's own
if [ ! -f "$pgdir/data/PG_VERSION" ]; then
  mkdir -p "$pgdir"
  [ "$(id -u)" = 0 ] && chown postgres:postgres "$pgdir"
  as_pg "$pgbin/initdb" -D "$pgdir/data" -U postgres --auth=trust -E UTF8 --locale=C.UTF-8 >/dev/null
fi
if ! as_pg "$pgbin/pg_ctl" -D "$pgdir/data" status >/dev/null 2>&1; then
  as_pg "$pgbin/pg_ctl" -D "$pgdir/data" -l "$pgdir/log" -w -t 60 \
    -o "-p $pgport -k $pgdir -c listen_addresses=127.0.0.1 -c synchronous_commit=off" start >/dev/null
fi

# the stand-in, built into the state folder: the server and the loader each into their own, so that a
# build never replaces the files of a running stand-in
up() { (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; }
build() {
  local out
  out=$(dotnet build "$here/SqlServer.csproj" -c Release -nologo -v:q -clp:ErrorsOnly --artifacts-path "$1" 2>&1) || { echo "$out" >&2; exit 1; }
}
if [ "${1:-}" = --init ] || [ "${1:-}" = --load ]; then
  build "$state/sqlserver-tool"
  dll=$state/sqlserver-tool/bin/SqlServer/release/SqlServer.dll
elif ! up; then
  build "$state/sqlserver-bin"
fi

if [ "${1:-}" = --init ]; then
  if "$pgbin/psql" -h 127.0.0.1 -p "$pgport" -U postgres -d postgres -Atc \
      "SELECT 1 FROM pg_database WHERE datname = lower('${2//\'/}')" | grep -q 1; then
    echo "database $2 exists: not loaded"; exit 0
  fi
  set -- --load "${@:2}"
fi
if [ "${1:-}" = --load ]; then
  shift
  exec dotnet "$dll" --load "$@"
fi

if ! up; then
  nohup dotnet "$dll" --port "$port" >>"$state/sqlserver.log" 2>&1 &
  echo $! >"$state/sqlserver.pid"
  for _ in $(seq 1 120); do up && break; sleep 0.5; done
  up || { echo "SQL Server stand-in did not start; see $state/sqlserver.log" >&2; exit 1; }
fi
echo "SQL Server stand-in on 127.0.0.1:$port (PostgreSQL on 127.0.0.1:$pgport)"
