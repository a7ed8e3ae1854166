#!/bin/bash
# Builds and starts the site with a throwaway PostgreSQL cluster where Web.config looks (127.0.0.1:5432, database ot)
# holding src/schema.sql and tests/data.sql, runs the tests, then stops everything.
set -e -o pipefail
cd "$(dirname "$0")"
export PORT=${PORT:-8080} PATH=$(ls -d /usr/lib/postgresql/*/bin | tail -1):$PATH
db=$(mktemp -d)
pg=()
if [ "$(id -u)" = 0 ]; then chown postgres "$db"; pg=(runuser -u postgres --); fi
"${pg[@]}" initdb -A trust -U postgres -D "$db" > /dev/null
"${pg[@]}" pg_ctl -D "$db" -o "-h 127.0.0.1 -p 5432 -k $db" -l "$db/log" -w start > /dev/null
mkdir -p obj
./start.sh > obj/site.log 2>&1 &
site=$!
trap 'kill $site; "${pg[@]}" pg_ctl -D "$db" -m fast stop > /dev/null; rm -rf "$db"' EXIT
psql -h 127.0.0.1 -U postgres -qc 'CREATE DATABASE ot'
psql -h 127.0.0.1 -U postgres -d ot -q -f src/schema.sql -f tests/data.sql
for i in $(seq 120); do curl -sf -o /dev/null "127.0.0.1:$PORT/stubs/Login.ashx" && break || sleep 1; done
status=0
dotnet test tests | tee obj/test.log || status=$?
sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\).*/\2 passed, \1 failed/p' obj/test.log
exit $status
