#!/bin/bash
# Starts the SQL Server stand-in: a throwaway PostgreSQL cluster on loopback and the TDS endpoint
# over it, with the product's schema and the sample data loaded through the stand-in. Prints the
# server argument for the program. stop.sh stops both.
#   SQLSERVER_STANDIN_PORT  the TDS port (default 14330)
#   STANDIN_PG_PORT         PostgreSQL's port (default 54329)
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
port="${SQLSERVER_STANDIN_PORT:-14330}"
pgport="${STANDIN_PG_PORT:-54329}"
state=/tmp/ac02-sqlserver-standin
"$here/stop.sh" >/dev/null 2>&1 || true
rm -rf "$state" && mkdir -p "$state"
bin="$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)"
as_postgres() { if [ "$(id -u)" = 0 ]; then chown postgres "$state"; runuser -u postgres -- "$@"; else "$@"; fi; }
as_postgres "$bin/initdb" -D "$state/pg" -U postgres -A trust >/dev/null
as_postgres "$bin/pg_ctl" -D "$state/pg" -l "$state/pg/log" -w \
    -o "-p $pgport -k $state/pg -c listen_addresses=127.0.0.1" start >/dev/null
dll="$here/bin/Release/net10.0/SqlServerStandIn.dll"
[ -f "$dll" ] || dotnet build "$here" -c Release -v q >/dev/null
nohup dotnet "$dll" --port "$port" --pg "Host=127.0.0.1;Port=$pgport;Username=postgres;Database=postgres;Search Path=dbo,public" \
    --load "$here/../../src/Database/AC02SlsInv.sql" --load "$here/sample-data.sql" >"$state/standin.log" 2>&1 &
echo $! >"$state/standin.pid"
for _ in $(seq 1 120); do
    grep -q listening "$state/standin.log" && { echo "127.0.0.1,$port"; exit 0; }
    kill -0 "$(cat "$state/standin.pid")" 2>/dev/null || break
    sleep 0.5
done
cat "$state/standin.log" >&2
exit 1
