#!/usr/bin/env bash
# Starts the SQL Server stand-in for the tests and the example: a private PostgreSQL cluster on
# 127.0.0.1 with a fresh database loaded from 001_DataClassDB/db/schema.sql, and the stand-in in
# front of it. Running it again stops both and starts them anew. Prints the connection string.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
root="$(cd "$here/../.." && pwd)"
state="${STANDIN_STATE:-/tmp/backend-sqlserver-standin}"
pg_port="${STANDIN_PG_PORT:-54330}"
listen="${STANDIN_LISTEN:-127.0.0.1:14330}"
database=berechtigungen
bin="$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)"
as_postgres=()
[ "$(id -u)" = 0 ] && as_postgres=(runuser -u postgres --)

# Stop what an earlier run left running.
if [ -f "$state/standin.pid" ]; then kill "$(cat "$state/standin.pid")" 2>/dev/null || true; fi
if [ -f "$state/pgdata/postmaster.pid" ]; then "${as_postgres[@]}" "$bin/pg_ctl" -D "$state/pgdata" -m fast -w stop >/dev/null || true; fi
rm -rf "$state"
mkdir -p "$state"
[ "$(id -u)" = 0 ] && chown postgres "$state"

"${as_postgres[@]}" "$bin/initdb" -D "$state/pgdata" -U postgres --auth=trust >"$state/initdb.log"
"${as_postgres[@]}" "$bin/pg_ctl" -D "$state/pgdata" -l "$state/postgres.log" -w \
  -o "-c listen_addresses=127.0.0.1 -p $pg_port -k $state" start >/dev/null
"$bin/createdb" -h 127.0.0.1 -p "$pg_port" -U postgres "$database"
"$bin/psql" -q -h 127.0.0.1 -p "$pg_port" -U postgres -d "$database" -v ON_ERROR_STOP=1 \
  -f "$root/001_DataClassDB/db/schema.sql" >/dev/null

dotnet build "$here/SqlServerStandIn.vbproj" -c Release -o "$state/bin" -v quiet -nologo >"$state/build.log"
STANDIN_LISTEN="$listen" \
STANDIN_POSTGRES="Host=127.0.0.1;Port=$pg_port;Username=postgres;Database=$database" \
  nohup dotnet "$state/bin/SqlServerStandIn.dll" >"$state/standin.log" 2>&1 &
echo $! >"$state/standin.pid"
for _ in $(seq 100); do
  if (exec 3<>"/dev/tcp/${listen%:*}/${listen##*:}") 2>/dev/null; then
    echo "Data Source=${listen%:*},${listen##*:};Initial Catalog=$database;User ID=sa;Password=standin;Encrypt=False"
    exit 0
  fi
  sleep 0.2
done
cat "$state/standin.log"
exit 1
