#!/bin/bash
# Detiene el sustituto de SQL Server (servidor TDS y su PostgreSQL), arrancado con start.sh.
cd "$(dirname "$0")"
RUN=$PWD/.run
[ -f "$RUN/pid" ] && kill "$(cat "$RUN/pid")" 2>/dev/null && rm -f "$RUN/pid"
BIN=$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | sort -V | tail -1)
COMO=(); [ "$(id -u)" = 0 ] && COMO=(runuser -u postgres --)
PGD=$(cat "$RUN/pgdir" 2>/dev/null)
[ -f "$PGD/PG_VERSION" ] && "${COMO[@]}" "$BIN/pg_ctl" -D "$PGD" -m fast stop >/dev/null 2>&1
true
