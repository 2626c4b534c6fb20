#!/usr/bin/env bash
# Builds everything, starts the SQL Server stand-in on a scratch folder, and runs the tests
# under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build TelviRex.slnx -nologo -v q
. stubs/sqlserver-env.sh
export SQLSERVER_PORT=${SQLSERVER_PORT:-14331}
pid=$(SQLSERVER_DIR=$(mktemp -d) bash stubs/start-sqlserver.sh)
trap 'kill $pid' EXIT
cd tests/bin/Debug/net48
sed -i "s/127.0.0.1,[0-9]*/127.0.0.1,$SQLSERVER_PORT/" xunit.console.exe.config
export MONO_REGISTRY_PATH=$(mktemp -d)
timeout 600 xvfb-run -a mono xunit.console.exe TelviRex.Tests.dll "$@"
