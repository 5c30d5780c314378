#!/usr/bin/env bash
# Stops the SQL Server stand-in (stubs/SqlServerStandIn, not a real SQL Server) started by
# stubs/start-services.sh; PostgreSQL keeps running. Start it again with stubs/start-services.sh.
set -euo pipefail
RUN_DIR="${STANDIN_RUN_DIR:-/tmp/sqlserver-standin}"
PIDFILE="$RUN_DIR/sqlserver.pid"
[ -f "$PIDFILE" ] || exit 0
PID="$(cat "$PIDFILE")"
if kill -0 "$PID" 2>/dev/null; then
    kill "$PID"
    for _ in $(seq 1 50); do kill -0 "$PID" 2>/dev/null || break; sleep 0.1; done
    kill -0 "$PID" 2>/dev/null && kill -9 "$PID"
fi
rm -f "$PIDFILE"
