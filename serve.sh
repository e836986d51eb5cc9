#!/usr/bin/env bash
# Builds the page, starts PostgreSQL when it is down, creates the database and loads its schema when they are
# missing, and serves the site with fastcgi-mono-server4 behind nginx at http://127.0.0.1:PORT/ until Ctrl-C.
# Usage: bash serve.sh [PORT]   (default 8080; FastCGI listens on PORT+1000)
# DB_NAME (default futureappointments) and SITE_DIR (default src) let the tests serve a copy on a database of their own.
set -euo pipefail
cd "$(dirname "$0")"
PORT=${1:-8080}
DB_NAME=${DB_NAME:-futureappointments}
SITE_DIR=$(cd "${SITE_DIR:-src}" && pwd)

dotnet build stubs/Login/PortalLoginStub.vbproj -nologo -v q >/dev/null

pg_isready -q -h 127.0.0.1 || service postgresql start >/dev/null
for _ in $(seq 30); do pg_isready -q -h 127.0.0.1 && break; sleep 1; done
as_postgres() { runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 "$@"; }
[ -n "$(as_postgres -tAc "SELECT 1 FROM pg_roles WHERE rolname = 'portal'")" ] ||
  as_postgres -c "CREATE ROLE portal LOGIN PASSWORD 'portal'"
if [ -z "$(as_postgres -tAc "SELECT 1 FROM pg_database WHERE datname = '$DB_NAME'")" ]; then
  as_postgres -c "CREATE DATABASE \"$DB_NAME\" OWNER portal"
  PGPASSWORD=portal psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U portal -d "$DB_NAME" -f src/App_Data/Schema.sql
fi

work=$(mktemp -d)
mkdir -p "$work/temp"
cat > "$work/nginx.conf" <<CONF
user root;
daemon off;
pid $work/nginx.pid;
error_log $work/nginx-error.log;
events {}
http {
    access_log off;
    client_body_temp_path $work/temp/body;
    fastcgi_temp_path $work/temp/fastcgi;
    proxy_temp_path $work/temp/proxy;
    uwsgi_temp_path $work/temp/uwsgi;
    scgi_temp_path $work/temp/scgi;
    server {
        listen 127.0.0.1:$PORT;
        root $SITE_DIR;
        location / {
            fastcgi_pass 127.0.0.1:$((PORT + 1000));
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF

pids=()
stop() { kill "${pids[@]}" 2>/dev/null || true; wait 2>/dev/null || true; rm -rf "$work"; }
trap stop EXIT
trap 'exit 130' INT TERM
fastcgi-mono-server4 /applications=/:"$SITE_DIR" /socket=tcp:127.0.0.1:$((PORT + 1000)) >"$work/fastcgi.log" 2>&1 &
pids+=($!)
nginx -c "$work/nginx.conf" &
pids+=($!)
echo "Serving http://127.0.0.1:$PORT/PP/FutureAppointments.aspx (database $DB_NAME). Ctrl-C stops it."
wait -n "${pids[@]}"
