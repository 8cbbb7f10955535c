#!/usr/bin/env bash
# Stops what start.sh started: nginx, fastcgi-mono-server4 and the PostgreSQL cluster.
RUN_DIR=${RUN_DIR:-/tmp/billview}
PG_BIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)
[ -f "$RUN_DIR/nginx.pid" ] && nginx -c "$RUN_DIR/nginx.conf" -s stop 2> /dev/null
[ -f "$RUN_DIR/fastcgi.pid" ] && kill "$(cat "$RUN_DIR/fastcgi.pid")" 2>/dev/null
rm -f "$RUN_DIR/fastcgi.pid"
[ -d "$RUN_DIR/pg/data" ] && su postgres -c "$PG_BIN/pg_ctl -D '$RUN_DIR/pg/data' -m fast -w stop" > /dev/null
exit 0
