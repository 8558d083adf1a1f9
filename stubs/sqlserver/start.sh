#!/usr/bin/env bash
# Starts the SQL Server stand-in: MariaDB on a data folder of its own (case-insensitive table
# names) on 127.0.0.1:3307, then the TDS server on 127.0.0.1:1433. Each database whose schema
# ships in 002_FenreRex/src/Database/<name>.sql and that MariaDB lacks is created from it.
# Settings: STANDIN_DATA (data folder), STANDIN_PORT, STANDIN_MARIADB_PORT. Stop with stop.sh.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
data=${STANDIN_DATA:-$HOME/.sqlserver-standin}
port=${STANDIN_PORT:-1433}
mport=${STANDIN_MARIADB_PORT:-3307}
schemas=$(cd "$here/../../002_FenreRex/src/Database" && pwd)
sock=$data/mariadb.sock

mkdir -p "$data"
if [ ! -d "$data/mysql" ]; then
  mariadb-install-db --datadir="$data/db" --user=root --auth-root-authentication-method=socket >"$data/install.log" 2>&1
  mkdir -p "$data/mysql"
fi
if ! mariadb-admin --socket="$sock" ping >/dev/null 2>&1; then
  mariadbd --datadir="$data/db" --socket="$sock" --port="$mport" --bind-address=127.0.0.1 \
    --lower-case-table-names=1 --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
    --user=root --skip-log-bin --pid-file="$data/mariadb.pid" >"$data/mariadb.log" 2>&1 &
  for i in $(seq 60); do mariadb-admin --socket="$sock" ping >/dev/null 2>&1 && break; sleep 0.5; done
fi
mariadb --socket="$sock" -e "CREATE USER IF NOT EXISTS 'standin'@'127.0.0.1' IDENTIFIED BY 'standin'; GRANT ALL ON *.* TO 'standin'@'127.0.0.1';"
for f in "$schemas"/*.sql; do
  [ -e "$f" ] || continue
  name=$(basename "$f" .sql)
  if [ -z "$(mariadb --socket="$sock" -N -e "SHOW DATABASES LIKE '$name'")" ]; then
    mariadb --socket="$sock" -e "CREATE DATABASE \`$name\`"
    mariadb --socket="$sock" "$name" <"$f"
  fi
done

dotnet build -nologo -v q -c Release "$here/SqlServerStandIn.csproj" >"$data/build.log"
if [ -f "$data/standin.pid" ] && kill -0 "$(cat "$data/standin.pid")" 2>/dev/null; then kill "$(cat "$data/standin.pid")"; sleep 0.5; fi
nohup dotnet "$here/bin/Release/net10.0/SqlServerStandIn.dll" --port "$port" \
  --mariadb "Server=127.0.0.1;Port=$mport;User ID=standin;Password=standin;Pooling=false" --schemas "$schemas" \
  >"$data/standin.log" 2>&1 &
echo $! >"$data/standin.pid"
for i in $(seq 60); do (exec 3<>/dev/tcp/127.0.0.1/"$port") 2>/dev/null && break; sleep 0.5; done
echo "SQL Server stand-in on 127.0.0.1:$port (MariaDB on 127.0.0.1:$mport, data in $data)"
