#!/usr/bin/env bash
# Builds the page and serves it: PostgreSQL with db/schema.sql loaded, fastcgi-mono-server4 and
# nginx on 127.0.0.1. Prints the page's URL. Run it again to rebuild and restart.
set -euo pipefail
cd "$(dirname "$0")"
here=$(pwd)
port=${PORT:-8080}
run=$here/.run
mkdir -p "$run"

echo "== build"
dotnet build src/App.vbproj -c Release -o web/bin -nologo -v q
[ -d node_modules ] || npm ci --no-audit --no-fund
mkdir -p web/lib/jquery web/lib/jquery-ui web/lib/datatables
cp node_modules/jquery/dist/jquery.min.js web/lib/jquery/
cp -r node_modules/jquery-ui/dist/jquery-ui.min.js node_modules/jquery-ui/dist/themes/base/jquery-ui.min.css node_modules/jquery-ui/dist/themes/base/images web/lib/jquery-ui/
cp node_modules/datatables.net/js/dataTables.min.js web/lib/datatables/

echo "== database"
service postgresql start >/dev/null
for i in $(seq 30); do su postgres -c "psql -qAtc 'SELECT 1'" >/dev/null 2>&1 && break; sleep 1; done
su postgres -c "psql -qAtc \"SELECT 1 FROM pg_roles WHERE rolname = 'lab'\"" | grep -q 1 ||
    su postgres -c "psql -qc \"CREATE ROLE lab LOGIN PASSWORD 'lab'\""
su postgres -c "psql -qAtc \"SELECT 1 FROM pg_database WHERE datname = 'lab'\"" | grep -q 1 ||
    su postgres -c "psql -qc 'CREATE DATABASE lab OWNER lab'"
export PGPASSWORD=lab
psql -h 127.0.0.1 -U lab -d lab -qAtc "SELECT to_regclass('test_result')" | grep -q test_result ||
    psql -h 127.0.0.1 -U lab -d lab -q -v ON_ERROR_STOP=1 -f db/schema.sql

echo "== web server"
for f in "$run"/fastcgi.pid "$run"/nginx.pid; do
    [ -f "$f" ] && kill "$(cat "$f")" 2>/dev/null || true
done
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$here/web" /socket=tcp:127.0.0.1:9001 \
    > "$run/fastcgi.log" 2>&1 &
echo $! > "$run/fastcgi.pid"
mkdir -p "$run/nginx"
cat > "$run/nginx.conf" <<CONF
pid $run/nginx.pid;
error_log $run/nginx/error.log;
events {}
http {
    access_log off;
    client_body_temp_path $run/nginx/body;
    fastcgi_temp_path $run/nginx/fastcgi;
    proxy_temp_path $run/nginx/proxy;
    uwsgi_temp_path $run/nginx/uwsgi;
    scgi_temp_path $run/nginx/scgi;
    server {
        listen 127.0.0.1:$port;
        root $here/web;
        location / {
            fastcgi_pass 127.0.0.1:9001;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
nginx -c "$run/nginx.conf"

url=http://127.0.0.1:$port/LabResult/ApprovedResultCancelation.aspx
for i in $(seq 60); do
    code=$(curl -s -o /dev/null -w '%{http_code}' "$url" || true)
    [ "$code" = 302 ] && break
    sleep 1
done
[ "$code" = 302 ] || { echo "the page did not answer (HTTP $code); see $run/fastcgi.log"; exit 1; }
echo "Serving $url"
echo "Sign in (stand-in): http://127.0.0.1:$port/Login.aspx?HoCode=H1&UserCode=U1&UserName=User&LbCode=L1"
