#!/usr/bin/env bash
# Starts the services the program needs for development and tests:
#   PostgreSQL (a private cluster) and the SQL Server stand-in (stubs/SqlServerStandIn),
#   which is NOT a real Microsoft SQL Server: it speaks TDS on 127.0.0.1:1433 and hands
#   each statement on to the PostgreSQL database "onmuhasebe".
# Usage: stubs/start-services.sh            start what is not running; create+load the database if new
#        stubs/start-services.sh --fresh    also stop the stand-in, drop the database and load it anew
#        stubs/stop-sqlserver.sh            stop the stand-in (PostgreSQL keeps running)
# Environment (all optional): SCHEMA_FILE, STANDIN_PGDATA, STANDIN_PGPORT, STANDIN_RUN_DIR,
#   DB_USER, DB_PASSWORD (login the stand-in accepts), STANDIN_PORT (default 1433).
set -euo pipefail

HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
ROOT="$(cd "$HERE/.." && pwd)"
PROJ="$HERE/SqlServerStandIn"
DLL="$PROJ/bin/Release/net10.0/SqlServerStandIn.dll"
SCHEMA_FILE="${SCHEMA_FILE:-$ROOT/src/onmuhasebe.sql}"
PGDATA_DIR="${STANDIN_PGDATA:-/var/lib/postgresql/onmuhasebe-standin}"
PGPORT_NUM="${STANDIN_PGPORT:-5433}"
RUN_DIR="${STANDIN_RUN_DIR:-/tmp/sqlserver-standin}"
DB_NAME=onmuhasebe
SQL_PORT="${STANDIN_PORT:-1433}"
export DB_USER="${DB_USER:-DB_USER_PLACEHOLDER}"
export DB_PASSWORD="${DB_PASSWORD:-DB_PASSWORD_PLACEHOLDER}"
export STANDIN_PG="Host=127.0.0.1;Port=$PGPORT_NUM;Username=postgres;Database=$DB_NAME"

FRESH=0
[ "${1:-}" = "--fresh" ] && FRESH=1
mkdir -p "$RUN_DIR"

PGBIN="$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | sort -V | tail -1)"
[ -x "$PGBIN/pg_ctl" ] || { echo "start-services: PostgreSQL not found (apt-get install postgresql)" >&2; exit 1; }

as_pg() {  # run a PostgreSQL tool as the postgres user when we are root
    if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi
}
psql_q() { PGOPTIONS="-c client_min_messages=warning" "$PGBIN/psql" -X -q -h 127.0.0.1 -p "$PGPORT_NUM" -U postgres -d postgres -tA "$@"; }

# 1. PostgreSQL: a private cluster, trust auth, listening on 127.0.0.1 only.
if [ ! -s "$PGDATA_DIR/PG_VERSION" ]; then
    mkdir -p "$PGDATA_DIR"
    [ "$(id -u)" = 0 ] && chown postgres:postgres "$PGDATA_DIR"
    as_pg "$PGBIN/initdb" -D "$PGDATA_DIR" -U postgres --auth=trust --encoding=UTF8 --locale=C.UTF-8 >"$RUN_DIR/initdb.log" 2>&1 \
        || { cat "$RUN_DIR/initdb.log" >&2; exit 1; }
fi
if ! "$PGBIN/pg_isready" -q -h 127.0.0.1 -p "$PGPORT_NUM"; then
    touch "$RUN_DIR/postgres.log"; [ "$(id -u)" = 0 ] && chown postgres "$RUN_DIR/postgres.log"
    as_pg "$PGBIN/pg_ctl" -D "$PGDATA_DIR" -w -t 60 -l "$RUN_DIR/postgres.log" \
        -o "-p $PGPORT_NUM -c listen_addresses=127.0.0.1 -c unix_socket_directories=" start >/dev/null \
        || { tail -20 "$RUN_DIR/postgres.log" >&2; exit 1; }
fi

# 2. Build the stand-in when the build is missing or older than its sources.
if [ ! -f "$DLL" ] || [ -n "$(find "$PROJ" -maxdepth 1 \( -name '*.vb' -o -name '*.vbproj' \) -newer "$DLL")" ]; then
    dotnet build "$PROJ/SqlServerStandIn.vbproj" -c Release -nologo -v q >"$RUN_DIR/build.log" 2>&1 \
        || { tail -30 "$RUN_DIR/build.log" >&2; exit 1; }
fi

# 3. --fresh: stop the stand-in and drop the database.
if [ "$FRESH" = 1 ]; then
    "$HERE/stop-sqlserver.sh"
    psql_q -c "DROP DATABASE IF EXISTS $DB_NAME WITH (FORCE)"
fi

# 4. A new database is created (Turkish ICU collation when available) and the schema loaded through the stand-in.
if [ "$(psql_q -c "SELECT 1 FROM pg_database WHERE datname = '$DB_NAME'")" != 1 ]; then
    psql_q -c "CREATE DATABASE $DB_NAME TEMPLATE template0 ENCODING 'UTF8' LOCALE 'C.UTF-8' LOCALE_PROVIDER icu ICU_LOCALE 'tr-TR'" 2>/dev/null \
        || psql_q -c "CREATE DATABASE $DB_NAME TEMPLATE template0 ENCODING 'UTF8'"
    [ -f "$SCHEMA_FILE" ] || { echo "start-services: schema file $SCHEMA_FILE not found" >&2; exit 1; }
    if ! dotnet "$DLL" --load "$SCHEMA_FILE" >"$RUN_DIR/load.log" 2>&1; then
        cat "$RUN_DIR/load.log" >&2
        psql_q -c "DROP DATABASE IF EXISTS $DB_NAME WITH (FORCE)"   # so the next run tries again
        exit 1
    fi
    echo "start-services: database $DB_NAME created from $(basename "$SCHEMA_FILE")"
fi

# 4b. Serve the stand-in rates file stubs/tcmb/kurlar/today.xml on 127.0.0.1:8099 (the program's
#     ExchangeRatesUrl setting), since the central bank's site can't be reached here.
if ! (exec 3<>/dev/tcp/127.0.0.1/8099) 2>/dev/null; then
    nohup python3 -m http.server 8099 --bind 127.0.0.1 --directory "$HERE/tcmb" >"$RUN_DIR/tcmb.log" 2>&1 </dev/null &
    echo $! >"$RUN_DIR/tcmb.pid"
fi

# 5. Start the stand-in unless it is running; wait until it accepts connections.
port_open() { (exec 3<>"/dev/tcp/127.0.0.1/$SQL_PORT") 2>/dev/null; }
PIDFILE="$RUN_DIR/sqlserver.pid"
if [ -f "$PIDFILE" ] && kill -0 "$(cat "$PIDFILE")" 2>/dev/null && port_open; then
    exit 0
fi
if port_open; then
    echo "start-services: port $SQL_PORT is taken by another process" >&2; exit 1
fi
nohup dotnet "$DLL" --port "$SQL_PORT" >>"$RUN_DIR/sqlserver.log" 2>&1 </dev/null &
echo $! >"$PIDFILE"
for _ in $(seq 1 150); do
    port_open && { echo "start-services: SQL Server stand-in listening on 127.0.0.1:$SQL_PORT"; exit 0; }
    kill -0 "$(cat "$PIDFILE")" 2>/dev/null || break
    sleep 0.2
done
echo "start-services: the stand-in did not start; see $RUN_DIR/sqlserver.log" >&2
tail -20 "$RUN_DIR/sqlserver.log" >&2
exit 1
