#!/bin/bash
# Stops the SQL Server stand-in and its PostgreSQL cluster.
state=/tmp/ac02-sqlserver-standin
[ -f "$state/standin.pid" ] && kill "$(cat "$state/standin.pid")" 2>/dev/null
bin="$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)"
if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$bin/pg_ctl" -D "$state/pg" -m fast stop; else "$bin/pg_ctl" -D "$state/pg" -m fast stop; fi
