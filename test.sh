#!/bin/bash
# Construye la solución completa y corre las pruebas bajo Mono y Xvfb, con el sustituto de SQL Server arrancado.
set -e
cd "$(dirname "$0")"
dotnet build AnalisisVentas.sln
export MONO_IOMAP=all SQLSERVER_PORT=${SQLSERVER_PORT:-1433} SQLSERVER_PASSWORD=${SQLSERVER_PASSWORD:-Pruebas2024}
stubs/SqlServer/start.sh
trap stubs/SqlServer/stop.sh EXIT
RUNNER="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
xvfb-run -a mono "$RUNNER" tests/bin/Debug/net48/Tests.dll -parallel none "$@"
