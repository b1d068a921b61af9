#!/bin/bash
# Stand-in for Microsoft SQL Server: starts a PostgreSQL 15 cluster of the project's own on
# 127.0.0.1:55432 and the TDS stand-in (stubs/SqlServer) on 127.0.0.1:14330, which answers the
# program's SqlClient and hands the work to PostgreSQL. A new database gets src/Database/Schema.sql
# and Seed.sql, loaded through the stand-in's translator.
# Usage: stubs/sqlserver.sh [start|stop]   (QUAREVIK_DB=<name> makes and loads that database instead of QuareVik)
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
ROOT=$(dirname "$HERE")
PGBIN=/usr/lib/postgresql/15/bin
DATA=/var/lib/postgresql/quarevik
PGPORT=55432
PORT=14330
DB=${QUAREVIK_DB:-QuareVik}
PID=/tmp/quarevik-sqlserver.pid
LOG=/tmp/quarevik-sqlserver.log
DLL=$HERE/SqlServer/bin/Release/net10.0/SqlServer.dll
PGCONN="Host=127.0.0.1;Port=$PGPORT;Username=postgres;Database=postgres"

pg() { runuser -u postgres -- "$PGBIN/$@"; }
port_open() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
standin_up() { [ -f "$PID" ] && kill -0 "$(cat "$PID")" 2>/dev/null && port_open "$PORT"; }
db_exists() {
    [ "$(runuser -u postgres -- psql -h 127.0.0.1 -p $PGPORT -U postgres -d postgres -tAc \
        "SELECT 1 FROM pg_database WHERE datname=lower('$DB')")" = 1 ]
}

if [ "$1" = stop ]; then
    if [ -f "$PID" ]; then kill "$(cat "$PID")" 2>/dev/null || true; rm -f "$PID"; fi
    if [ -f "$DATA/postmaster.pid" ]; then pg pg_ctl -D "$DATA" -m fast stop >/dev/null; fi
    exit 0
fi

if [ ! -f "$DATA/PG_VERSION" ]; then
    mkdir -p "$DATA"
    chown postgres:postgres "$DATA"
    chmod 700 "$DATA"
    pg initdb -D "$DATA" -U postgres --auth=trust -E UTF8 --locale=C.UTF-8 >/dev/null
    cat >>"$DATA/postgresql.conf" <<EOF
listen_addresses = '127.0.0.1'
port = $PGPORT
unix_socket_directories = '/tmp'
EOF
fi
if ! pg pg_ctl -D "$DATA" status >/dev/null 2>&1; then
    pg pg_ctl -D "$DATA" -w -l "$DATA/postgres.log" start >/dev/null
fi

build() { out=$(dotnet build "$HERE/SqlServer/SqlServer.vbproj" -c Release -nologo -v q 2>&1) || { echo "$out" >&2; exit 1; }; }
if ! standin_up; then
    build
    nohup dotnet "$DLL" --port $PORT --pg "$PGCONN" >>"$LOG" 2>&1 &
    echo $! >"$PID"
    for _ in $(seq 1 100); do port_open $PORT && break; sleep 0.2; done
    port_open $PORT || { echo "stand-in did not start, see $LOG" >&2; exit 1; }
fi

if ! db_exists; then
    [ -f "$DLL" ] || build
    dotnet "$DLL" --pg "$PGCONN" --load "$DB" "$ROOT/src/Database/Schema.sql" "$ROOT/src/Database/Seed.sql"
fi
