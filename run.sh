#!/bin/bash
# ./run.sh test  : installs what is missing, builds, starts PostgreSQL and the example site, runs every test, stops.
# ./run.sh start : the same up to the site, prints its address and serves it until Ctrl-C.
# Settings: PORT (site, 8080), FCGI_PORT (9000), PGPORT (5432; also set it in example/web.config).
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD
PORT=${PORT:-8080}
FCGI_PORT=${FCGI_PORT:-9000}
export PGPORT=${PGPORT:-5432}
RUN=$(mktemp -d)

install() {
    local missing=()
    for pkg in mono-fastcgi-server4 mono-devel nginx-light postgresql-15 chromium chromium-driver; do
        dpkg -s "$pkg" >/dev/null 2>&1 || missing+=("$pkg")
    done
    if [ ${#missing[@]} -gt 0 ]; then
        apt-get update -qq
        DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${missing[@]}" >/dev/null
    fi
}

database() {
    pg_lsclusters -h | grep -q '^15 *main' || pg_createcluster 15 main --port "$PGPORT" >/dev/null
    pg_ctlcluster 15 main start 2>/dev/null || true
    local psql="su postgres -c"
    $psql "psql -q -p $PGPORT -c \"DROP DATABASE IF EXISTS appctrlsearch\""
    $psql "psql -q -p $PGPORT -c \"DROP ROLE IF EXISTS appctrlsearch\""
    $psql "psql -q -p $PGPORT -c \"CREATE ROLE appctrlsearch LOGIN PASSWORD 'appctrlsearch'\""
    $psql "psql -q -p $PGPORT -c \"CREATE DATABASE appctrlsearch OWNER appctrlsearch ENCODING 'UTF8' TEMPLATE template0\""
    cat src/DB/Schema.sql stubs/sqlserver-builtins.sql example/Data.sql |
        PGPASSWORD=appctrlsearch psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -p "$PGPORT" -U appctrlsearch appctrlsearch
}

serve() {
    dotnet build example/Example.vbproj -nologo -v q
    cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx.log;
events {}
http {
    access_log off;
    client_body_temp_path $RUN;
    fastcgi_temp_path $RUN;
    server {
        listen 127.0.0.1:$PORT;
        root $ROOT/example;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_index Default.aspx;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
CONF
    fastcgi-mono-server4 /applications=/:"$ROOT/example" /socket=tcp:127.0.0.1:"$FCGI_PORT" >"$RUN/fastcgi.log" 2>&1 &
    echo $! > "$RUN/fastcgi.pid"
    nginx -c "$RUN/nginx.conf"
    for i in $(seq 1 60); do
        curl -sf -o /dev/null "http://127.0.0.1:$PORT/Default.aspx" && return 0
        sleep 2
    done
    echo "the example site did not answer; fastcgi log:" >&2; cat "$RUN/fastcgi.log" >&2; return 1
}

stop() {
    [ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -s stop 2>/dev/null || true
    [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
    pg_ctlcluster 15 main stop 2>/dev/null || true
    rm -rf "$RUN"
}
trap stop EXIT

install
database
serve
case "${1:-test}" in
    test)
        APP_URL="http://127.0.0.1:$PORT/Default.aspx" dotnet test tests/AppCtrlSearch.Tests.vbproj -nologo ;;
    start)
        echo "The example: http://127.0.0.1:$PORT/Default.aspx (Ctrl-C stops it)"
        wait ;;
esac
