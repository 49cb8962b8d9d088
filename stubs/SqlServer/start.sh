#!/bin/bash
# Starts the SQL Server stand-in (stubs/SqlServer, see Program.cs) in the background, idempotently:
# PostgreSQL 15 first, then the stand-in from its build output; waits until it accepts connections.
# Builds nothing: build stubs/SqlServer/SqlServer.csproj first. Prints the address and instance.
# "start.sh --restart" stops a running stand-in (the one this script started) first.
set -e
HERE="$(cd "$(dirname "$0")" && pwd)"
PORT="${SQLSTANDIN_PORT:-1433}"
DATA="${SQLSTANDIN_DATA:-/var/lib/sqlserver-standin}"
export SQLSTANDIN_PORT="$PORT" SQLSTANDIN_DATA="$DATA"
EXE="${SQLSTANDIN_EXE:-}"
if [ -z "$EXE" ]; then
  for c in "$HERE/bin/Release/net48/SqlServerStandIn.exe" "$HERE/bin/Debug/net48/SqlServerStandIn.exe"; do
    [ -f "$c" ] && { [ -z "$EXE" ] || [ "$c" -nt "$EXE" ]; } && EXE="$c"
  done
fi
[ -n "$EXE" ] || { echo "start.sh: build stubs/SqlServer/SqlServer.csproj first" >&2; exit 1; }

up() { (exec 3<>"/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; }

# PostgreSQL (Debian's postgresql package: 15 on Debian 12): the cluster "main", made if there is none.
if [ -z "$(pg_lsclusters -h 2>/dev/null | awk '$2 == "main"')" ]; then
  pg_createcluster "$(ls /usr/lib/postgresql | sort -V | tail -1)" main >/dev/null
fi
read -r PGVER PGCLUSTER PGPORT PGSTATE _ < <(pg_lsclusters -h | awk '$2 == "main"' | sort -V | tail -1)
[ "$PGSTATE" = "online" ] || pg_ctlcluster "$PGVER" "$PGCLUSTER" start
export SQLSTANDIN_PGPORT="${SQLSTANDIN_PGPORT:-$PGPORT}"
for i in $(seq 1 30); do runuser -u postgres -- psql -p "$PGPORT" -qAtc 'SELECT 1' >/dev/null 2>&1 && break; sleep 1; done
# The stand-in reaches PostgreSQL over its Unix socket as the user it runs as (peer login), so that it works
# from any network namespace (tests/run.sh and start.sh run in one of their own).
PGROLE="${SQLSTANDIN_PGUSER:-$(id -un)}"
export SQLSTANDIN_PGHOST="${SQLSTANDIN_PGHOST:-/var/run/postgresql}" SQLSTANDIN_PGUSER="$PGROLE"
runuser -u postgres -- psql -p "$PGPORT" -qAtc "DO \$\$BEGIN IF NOT EXISTS (SELECT 1 FROM pg_roles WHERE rolname = '$PGROLE') THEN CREATE ROLE \"$PGROLE\" SUPERUSER LOGIN; END IF; END\$\$" >/dev/null

if [ "$1" = "--restart" ] && [ -f "$DATA/standin.pid" ]; then
  kill "$(cat "$DATA/standin.pid")" 2>/dev/null || true
  for i in $(seq 1 20); do up || break; sleep 0.5; done
fi

# The installed instance where the program looks for it (Program Files is "" under Mono and MONO_IOMAP=all maps
# the backslashes): its sqlservr.exe only marks the engine NEBULA08 as installed.
BINN="/Microsoft SQL Server/MSSQL10_50.NEBULA08/MSSQL/Binn"
[ -f "$BINN/sqlservr.exe" ] || { mkdir -p "$BINN" && echo "SQL Server stand-in (stubs/SqlServer): instance NEBULA08" >"$BINN/sqlservr.exe"; }

if ! up; then
  mkdir -p "$DATA"
  nohup mono "$EXE" >>"$DATA/standin.log" 2>&1 </dev/null &
  echo $! >"$DATA/standin.pid"
  for i in $(seq 1 60); do up && break; sleep 0.5; done
  up || { echo "start.sh: the SQL Server stand-in did not start; see $DATA/standin.log" >&2; tail -5 "$DATA/standin.log" >&2; exit 1; }
fi
echo "SQL Server stand-in: 127.0.0.1,$PORT (instance 127.0.0.1\\NEBULA08 or (local); log $DATA/standin.log)"
