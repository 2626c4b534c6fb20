#!/bin/bash
# Starts the stand-in for SQL Server (stubs/SqlServer: TDS over loopback, statements run by
# SQLite) in the background, waits until its port answers, and prints its PID.
# A database file that a client names and that does not exist yet is created from the schema
# script; relative names are taken from the folder the stand-in runs in.
# Settings (environment): SQLSERVER_PORT (14330), SQLSERVER_EXE (the Debug build),
# SQLSERVER_SCHEMA (ValtaFen/TelviRex.sql), SQLSERVER_DIR (the current folder),
# SQLSERVER_LOG (${TMPDIR:-/tmp}/sqlserver-standin.log).
# Clients signing in with Integrated Security need NTLM_USER_FILE: ". stubs/sqlserver-env.sh".
set -e
here=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
. "$here/sqlserver-env.sh"
port=${SQLSERVER_PORT:-14330}
exe=$(realpath -m "${SQLSERVER_EXE:-$here/SqlServer/bin/Debug/net48/SqlServerStandIn.exe}")
schema=$(realpath -m "${SQLSERVER_SCHEMA:-$here/../ValtaFen/TelviRex.sql}")
log=$(realpath -m "${SQLSERVER_LOG:-${TMPDIR:-/tmp}/sqlserver-standin.log}")
[ -f "$exe" ] || { echo "start-sqlserver: $exe is not built" >&2; exit 1; }
if (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then
    echo "start-sqlserver: port $port already answers (stand-in already running?)" >&2
    exit 1
fi
cd "${SQLSERVER_DIR:-.}"
mono "$exe" "$port" "$schema" >"$log" 2>&1 &
pid=$!
for _ in $(seq 1 150); do
    if ! kill -0 "$pid" 2>/dev/null; then
        echo "start-sqlserver: the stand-in stopped; its log $log says:" >&2
        cat "$log" >&2
        exit 1
    fi
    if (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then
        echo "$pid"
        exit 0
    fi
    sleep 0.2
done
echo "start-sqlserver: port $port did not answer; log: $log" >&2
kill "$pid"
exit 1
