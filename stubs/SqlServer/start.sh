#!/bin/bash
# Sustituto de SQL Server: arranca un PostgreSQL propio y el servidor TDS de esta carpeta (SqlServer.vbproj),
# que atiende en 127.0.0.1 al System.Data.SqlClient de los programas.
# Uso: start.sh                        arranca (si ya corre, no hace nada)
#      start.sh --create BD archivo    además crea la base BD (la borra si existe) con las sentencias T-SQL
#                                      del archivo, en lotes separados por líneas GO
# Variables: SQLSERVER_PORT (1433), SQLSERVER_PASSWORD (Pruebas2024), SQLSERVER_LOG=1 (anota cada sentencia).
set -e
[ "$1" = --create ] && ARCHIVO=$(realpath "$3")
cd "$(dirname "$0")"
PUERTO=${SQLSERVER_PORT:-1433}
CLAVE=${SQLSERVER_PASSWORD:-Pruebas2024}
RUN=$PWD/.run
PGD=$RUN/pg
BIN=$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | sort -V | tail -1)
if [ -z "$BIN" ]; then
    SUDO=; [ "$(id -u)" = 0 ] || SUDO=sudo
    $SUDO apt-get update
    DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y --no-install-recommends postgresql-15 ||
        DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y --no-install-recommends postgresql
    BIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)
fi
COMO=()
[ "$(id -u)" = 0 ] && COMO=(runuser -u postgres --)
mkdir -p "$RUN"
# Si el usuario postgres no llega a esta carpeta, o la ruta del socket sería muy larga, el clúster va a /tmp
if [ ${#PGD} -gt 80 ] || ! "${COMO[@]}" test -x "$RUN"; then PGD=/tmp/sqlserver-pg-$(echo "$PWD" | md5sum | cut -c1-8); fi
echo "$PGD" >"$RUN/pgdir"
if [ ! -f "$PGD/PG_VERSION" ]; then
    mkdir -p "$PGD"
    [ "$(id -u)" = 0 ] && chown postgres "$PGD"
    "${COMO[@]}" "$BIN/initdb" -D "$PGD" -U postgres -A trust -E UTF8 --locale=C.UTF-8 >/dev/null
fi
if ! "${COMO[@]}" "$BIN/pg_ctl" -D "$PGD" status >/dev/null 2>&1; then
    "${COMO[@]}" "$BIN/pg_ctl" -D "$PGD" -l "$PGD/log" -w start -o "-c listen_addresses='' \
        -c unix_socket_directories='$PGD' -c fsync=off -c synchronous_commit=off -c full_page_writes=off \
        -c max_connections=200" >/dev/null
fi
DLL=bin/Debug/net10.0/SqlServer.dll
ARGS=(--port "$PUERTO" --password "$CLAVE" --pg "$PGD")
[ -n "$SQLSERVER_LOG" ] && ARGS+=(--log)
dotnet build -nologo -v q SqlServer.vbproj >"$RUN/build.log" || { cat "$RUN/build.log"; exit 1; }
# Si corre una compilación anterior o en otro puerto, se detiene
if [ -f "$RUN/pid" ] && { [ "$DLL" -nt "$RUN/pid" ] || [ "$(cat "$RUN/port" 2>/dev/null)" != "$PUERTO" ]; }; then
    kill "$(cat "$RUN/pid")" 2>/dev/null || true; rm -f "$RUN/pid"; sleep 0.5
fi
if ! { [ -f "$RUN/pid" ] && kill -0 "$(cat "$RUN/pid")" 2>/dev/null; }; then
    if (exec 3<>/dev/tcp/127.0.0.1/"$PUERTO") 2>/dev/null; then
        echo "start.sh: el puerto $PUERTO ya está ocupado; elija otro con SQLSERVER_PORT" >&2; exit 1
    fi
    nohup dotnet "$DLL" "${ARGS[@]}" >"$RUN/sqlserver.log" 2>&1 &
    echo $! >"$RUN/pid"; echo "$PUERTO" >"$RUN/port"
    for i in $(seq 1 60); do
        (exec 3<>/dev/tcp/127.0.0.1/"$PUERTO") 2>/dev/null && break
        kill -0 "$(cat "$RUN/pid")" 2>/dev/null || { cat "$RUN/sqlserver.log"; exit 1; }
        sleep 0.5
    done
fi
if [ "$1" = --create ]; then
    dotnet "$DLL" "${ARGS[@]}" --create "$2" "$ARCHIVO"
fi
