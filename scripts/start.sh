#!/usr/bin/env bash
# Starts PostgreSQL (database made and schema loaded when missing) and the site at
# http://127.0.0.1:8080/Login.aspx: builds the site, then serves it by fastcgi-mono-server4 behind nginx.
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
dotnet build "$top/src/App.vbproj" -nologo -v q
run=$top/.run
mkdir -p "$run"

pg_ctlcluster 15 main start 2>/dev/null || true
psql_as_postgres() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -qtA "$@"; }
if [ -z "$(psql_as_postgres -c "SELECT 1 FROM pg_roles WHERE rolname = 'housekeeping'")" ]; then
    psql_as_postgres -c "CREATE ROLE housekeeping LOGIN PASSWORD 'housekeeping'"
fi
if [ -z "$(psql_as_postgres -c "SELECT 1 FROM pg_database WHERE datname = 'housekeeping'")" ]; then
    psql_as_postgres -c "CREATE DATABASE housekeeping OWNER housekeeping"
fi
export PGPASSWORD=housekeeping
db() { psql -h localhost -U housekeeping -d housekeeping -v ON_ERROR_STOP=1 -qtA "$@"; }
if [ -z "$(db -c "SELECT to_regclass('hk_dutyplanmast')")" ]; then
    db -f "$top/stubs/oracle_trunc.sql" -f "$top/src/App_Data/schema.sql"
fi

# The site: stop a running one, then start mono and nginx.
[ -f "$run/nginx.pid" ] && nginx -c "$run/nginx.conf" -s stop 2>/dev/null || true
[ -f "$run/mono.pid" ] && kill "$(cat "$run/mono.pid")" 2>/dev/null || true
sleep 1
rm -f "$run/fastcgi.sock"
export MONO_IOMAP=all
nohup fastcgi-mono-server4 --applications=/:"$top/src" --socket=unix:"$run/fastcgi.sock" > "$run/mono.log" 2>&1 &
echo $! > "$run/mono.pid"
sed -e "s#RUN_DIR#$run#g" -e "s#WEB_ROOT#$top/src#g" "$top/scripts/nginx.conf" > "$run/nginx.conf"
for _ in $(seq 50); do [ -S "$run/fastcgi.sock" ] && break; sleep 0.2; done
chmod 666 "$run/fastcgi.sock"
nginx -c "$run/nginx.conf"
for _ in $(seq 100); do
    curl -s -o /dev/null http://127.0.0.1:8080/Login.aspx && break
    sleep 1
done
echo "site: http://127.0.0.1:8080/Login.aspx"
