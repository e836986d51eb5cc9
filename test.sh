#!/usr/bin/env bash
# Builds the page and its tests, serves a copy of the site as serve.sh does but on a database of its own
# (futureappointments_test, made anew each run) and runs the tests against it.
set -euo pipefail
cd "$(dirname "$0")"
PORT=${PORT:-8090}
DB_NAME=futureappointments_test  # tests/PageTests/App.config names it too
site=$(mktemp -d)

dotnet build stubs/Login/PortalLoginStub.vbproj -nologo -v q
cp -r src/bin src/web.config "$site"/
sed -i "s/Database=futureappointments;/Database=$DB_NAME;/" "$site/web.config"
pg_isready -q -h 127.0.0.1 || service postgresql start >/dev/null
for _ in $(seq 30); do pg_isready -q -h 127.0.0.1 && break; sleep 1; done
runuser -u postgres -- psql -q -c "DROP DATABASE IF EXISTS $DB_NAME"

DB_NAME=$DB_NAME SITE_DIR=$site bash serve.sh "$PORT" >"$site/serve.log" 2>&1 &
server=$!
trap 'status=$?; kill $server 2>/dev/null; wait $server 2>/dev/null || true; rm -rf "$site"; exit $status' EXIT
for _ in $(seq 120); do
  curl -s -o /dev/null "http://127.0.0.1:$PORT/PP/Login.aspx" && break
  kill -0 $server 2>/dev/null || { cat "$site/serve.log"; exit 1; }
  sleep 1
done

PORTAL_URL=http://127.0.0.1:$PORT PORTAL_LOG="$site/App_Data/ErrorLog.txt" dotnet test tests/PageTests/PageTests.vbproj -nologo
