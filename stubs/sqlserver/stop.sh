#!/usr/bin/env bash
# Stops the SQL Server stand-in and its MariaDB (see start.sh).
data=${STANDIN_DATA:-$HOME/.sqlserver-standin}
[ -f "$data/standin.pid" ] && kill "$(cat "$data/standin.pid")" 2>/dev/null
mariadb-admin --socket="$data/mariadb.sock" shutdown 2>/dev/null
rm -f "$data/standin.pid"
exit 0
