#!/usr/bin/env bash
# Starts what ValriRa needs on this machine: PostgreSQL with the database dbgrp1 (db/dbgrp1.sql),
# and the stand-in for Microsoft SQL Server (stubs/SqlServer) on 127.0.0.1:1433 in front of it.
#   bash stubs/start.sh          keeps dbgrp1 if it is there
#   bash stubs/start.sh fresh    makes dbgrp1 anew (the tests use this)
set -euo pipefail
cd "$(dirname "$0")/.."
# The role is the login of src/App.config's connection string.
user=app_user
password=valrira

read -r version cluster _ < <(pg_lsclusters -h | head -n 1)
pg_ctlcluster "$version" "$cluster" start >/dev/null 2>&1 || true
admin() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -qAt "$@"; }
until admin -c 'select 1' >/dev/null 2>&1; do sleep 0.5; done

[ "$(admin -c "select 1 from pg_roles where rolname = '$user'")" = 1 ] ||
  admin -c "create role $user login password '$password'"
if [ "${1:-}" = fresh ]; then admin -c 'drop database if exists dbgrp1 with (force)'; fi
if [ "$(admin -c "select 1 from pg_database where datname = 'dbgrp1'")" != 1 ]; then
  admin -c "create database dbgrp1 owner $user"
  PGPASSWORD=$password psql -h 127.0.0.1 -U "$user" -d dbgrp1 -v ON_ERROR_STOP=1 -q -f db/dbgrp1.sql
fi

dotnet build stubs/SqlServer -nologo -v q -o stubs/SqlServer/bin/out >/dev/null
while pkill -f 'stubs/SqlServer/bin/out/SqlServer.dll'; do sleep 0.2; done
nohup dotnet stubs/SqlServer/bin/out/SqlServer.dll >/tmp/sqlserver-stand-in.log 2>&1 &
for _ in $(seq 100); do
  (echo >/dev/tcp/127.0.0.1/1433) 2>/dev/null && exit 0
  sleep 0.2
done
echo "the SQL Server stand-in did not start; see /tmp/sqlserver-stand-in.log" >&2
exit 1
