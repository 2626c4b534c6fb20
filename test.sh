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
xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe tests/bin/Debug/net48/TelviRex.Tests.dll
