#!/usr/bin/env bash
# Installs what is missing, builds, creates the database from src/App_Data/Schema.sql (where it
# is missing) and starts the site under Mono (fastcgi-mono-server4 behind nginx) on 127.0.0.1:$PORT.
# Settings: PORT (8080), FASTCGI_PORT (9000). Run as root.
set -euo pipefail
cd "$(dirname "$0")"
root=$(pwd)
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
run=$root/.run
mkdir -p "$run"

if ! command -v fastcgi-mono-server4 >/dev/null || ! command -v nginx >/dev/null || ! command -v pg_ctlcluster >/dev/null; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q mono-complete mono-fastcgi-server4 nginx-light postgresql
fi

npm ci --no-audit --no-fund
mkdir -p src/Script
cp node_modules/jquery/dist/jquery.js node_modules/moment/moment.js node_modules/datatables.net/js/jquery.dataTables.js src/Script/
dotnet build src/App.vbproj -nologo -v quiet

pg_ctlcluster 15 main start 2>/dev/null || true
if ! su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = 'procedurestatus'\"" | grep -q 1; then
    su postgres -c "psql -q -c \"CREATE ROLE procedurestatus LOGIN PASSWORD 'procedurestatus'\"" 2>/dev/null || true
    su postgres -c "createdb -O procedurestatus procedurestatus"
    PGPASSWORD=procedurestatus psql -q -h 127.0.0.1 -U procedurestatus -d procedurestatus -v ON_ERROR_STOP=1 -f src/App_Data/Schema.sql
fi

for pid in "$run"/*.pid; do [ -f "$pid" ] && kill "$(cat "$pid")" 2>/dev/null || true; rm -f "$pid"; done
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$root/src/" /socket=tcp:127.0.0.1:$FASTCGI_PORT \
    >"$run/fastcgi.log" 2>&1 & echo $! >"$run/fastcgi.pid"
cat >"$run/nginx.conf" <<CONF
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
    access_log off;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    proxy_temp_path $run/proxy;
    uwsgi_temp_path $run/uwsgi;
    scgi_temp_path $run/scgi;
    include /etc/nginx/mime.types;
    server {
        listen 127.0.0.1:$PORT;
        root $root/src;
        location / {
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
        }
    }
}
CONF
nginx -c "$run/nginx.conf"

url=http://127.0.0.1:$PORT/NS/ProcedureRequestStatus.aspx
for _ in $(seq 60); do
    case $(curl -s -o /dev/null -w '%{http_code}' "$url") in 000|502) sleep 1 ;; *) break ;; esac
done
echo "The page: $url"
