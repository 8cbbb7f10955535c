#!/usr/bin/env bash
# Builds the site and starts it on 127.0.0.1: its own PostgreSQL cluster, fastcgi-mono-server4
# and nginx. PORT (web, default 8080), PG_PORT (default 5433), FCGI_PORT (default 9001) and
# RUN_DIR (scratch folder, default /tmp/billview) can be set, and SITE_LANG, the locale Mono runs the
# site under (default LANG). Stop it with stop.sh.
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
PORT=${PORT:-8080}
PG_PORT=${PG_PORT:-5433}
FCGI_PORT=${FCGI_PORT:-9001}
RUN_DIR=${RUN_DIR:-/tmp/billview}
PG_BIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)
export MONO_IOMAP=all

dotnet build "$ROOT/src/App.vbproj" -nologo -v:q
dotnet build "$ROOT/stubs/SignIn/SignIn.vbproj" -nologo -v:q
[ -d "$ROOT/node_modules/jquery-ui" ] || (cd "$ROOT" && npm install --no-audit --no-fund)

mkdir -p "$RUN_DIR"
chmod 755 "$RUN_DIR"

# Database: a cluster of its own, loaded with the schema.
rm -rf "$RUN_DIR/pg"
install -d -o postgres -g postgres "$RUN_DIR/pg"
su postgres -c "$PG_BIN/initdb -D '$RUN_DIR/pg/data' -A trust -U postgres" > "$RUN_DIR/initdb.log"
su postgres -c "$PG_BIN/pg_ctl -D '$RUN_DIR/pg/data' -l '$RUN_DIR/pg/server.log' -w -o \"-c listen_addresses=127.0.0.1 -p $PG_PORT -k '$RUN_DIR/pg'\" start" > /dev/null
"$PG_BIN/psql" -h 127.0.0.1 -p "$PG_PORT" -U postgres -q -c "CREATE DATABASE billview"
"$PG_BIN/psql" -h 127.0.0.1 -p "$PG_PORT" -U postgres -d billview -q -v ON_ERROR_STOP=1 -f "$ROOT/src/schema.sql"
sed -i -E "s/Port=[0-9]+;/Port=$PG_PORT;/" "$ROOT/src/web.config"

# ASP.NET on Mono, behind nginx.
LANG=${SITE_LANG:-${LANG:-}} nohup fastcgi-mono-server4 /applications=/:"$ROOT/src" /socket=tcp:127.0.0.1:$FCGI_PORT > "$RUN_DIR/fastcgi.log" 2>&1 &
echo $! > "$RUN_DIR/fastcgi.pid"
cat > "$RUN_DIR/nginx.conf" <<CONF
user root;
pid $RUN_DIR/nginx.pid;
error_log $RUN_DIR/nginx-error.log;
events {}
http {
    access_log $RUN_DIR/nginx-access.log;
    client_body_temp_path $RUN_DIR/nginx-body;
    fastcgi_temp_path $RUN_DIR/nginx-fastcgi;
    include /etc/nginx/mime.types;
    server {
        listen 127.0.0.1:$PORT;
        root $ROOT/src;
        location /lib/ { alias $ROOT/node_modules/; }
        location /jqueryui/css/cupertino/ {
            rewrite jquery-ui-1\.10\.0\.custom\.css\$ /lib/jquery-ui/dist/themes/cupertino/jquery-ui.min.css last;
            alias $ROOT/node_modules/jquery-ui/dist/themes/cupertino/;
        }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
CONF
nginx -c "$RUN_DIR/nginx.conf"

# The first request waits for Mono to load the site.
for i in $(seq 1 120); do
    code=$(curl -s -o /dev/null -w '%{http_code}' "http://127.0.0.1:$PORT/Login.aspx" || true)
    [ "$code" = 200 ] && break
    sleep 1
done
[ "$code" = 200 ] || { echo "The site did not answer; see $RUN_DIR/fastcgi.log" >&2; exit 1; }
echo "Bill View: http://127.0.0.1:$PORT/Insurance/BillView.aspx"
