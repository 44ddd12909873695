#!/usr/bin/env bash
# The Department Issue page: install what is missing, build, then serve it or test it.
#   bash run.sh test    install, build, recreate the database, serve the site on 127.0.0.1:$PORT, run the tests
#   bash run.sh start   install, build, recreate the database, serve the site; prints the address to open
#   bash run.sh stop    stop the site
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD
STATE=$ROOT/.run
PORT=${PORT:-8080}
FCGI_PORT=${FCGI_PORT:-9000}
export MONO_ENV_OPTIONS=--debug

install() {
    local need=""
    for p in mono-complete mono-fastcgi-server4 nginx-light postgresql binutils-mingw-w64-x86-64; do
        dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
    done
    if [ -n "$need" ]; then
        apt-get update -q
        DEBIAN_FRONTEND=noninteractive apt-get install -y -q --no-upgrade $need
    fi
    [ -d node_modules/jquery ] && [ -d node_modules/jquery-ui ] || npm install --no-audit --no-fund
}

database() {
    local ver
    ver=$(ls /usr/lib/postgresql | sort -n | tail -n 1)
    pg_ctlcluster "$ver" main status >/dev/null 2>&1 || pg_ctlcluster "$ver" main start
    runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 \
        -c "DROP DATABASE IF EXISTS cas WITH (FORCE)" \
        -c "DO \$\$ BEGIN IF NOT EXISTS (SELECT FROM pg_roles WHERE rolname = 'cas') THEN CREATE ROLE cas LOGIN PASSWORD 'cas'; END IF; END \$\$" \
        -c "CREATE DATABASE cas OWNER cas"
    PGPASSWORD=cas psql -q -h 127.0.0.1 -U cas -d cas -v ON_ERROR_STOP=1 -f db/schema.sql -f db/data.sql
}

stop() {
    [ -f "$STATE/nginx.pid" ] && kill "$(cat "$STATE/nginx.pid")" 2>/dev/null || true
    [ -f "$STATE/fastcgi.pid" ] && kill "$(cat "$STATE/fastcgi.pid")" 2>/dev/null || true
    rm -f "$STATE"/*.pid
}

serve() {
    stop
    mkdir -p "$STATE"
    cat > "$STATE/nginx.conf" <<CONF
pid $STATE/nginx.pid;
error_log $STATE/nginx-error.log;
events {}
http {
    access_log $STATE/nginx-access.log;
    client_body_temp_path $STATE/client_body;
    proxy_temp_path $STATE/proxy;
    fastcgi_temp_path $STATE/fastcgi;
    uwsgi_temp_path $STATE/uwsgi;
    scgi_temp_path $STATE/scgi;
    include /etc/nginx/mime.types;
    server {
        listen 127.0.0.1:$PORT;
        root $ROOT/src;
        location /lib/jquery/ { alias $ROOT/node_modules/jquery/dist/; }
        location /lib/jquery-ui/ { alias $ROOT/node_modules/jquery-ui/dist/; }
        location ~* ^/img/(.+)\$ { alias $ROOT/src/Img/\$1; }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
CONF
    nohup fastcgi-mono-server4 /applications=/:"$ROOT/src" /socket=tcp:127.0.0.1:$FCGI_PORT > "$STATE/fastcgi.log" 2>&1 &
    echo $! > "$STATE/fastcgi.pid"
    nginx -c "$STATE/nginx.conf"
    for _ in $(seq 60); do
        curl -sf -o /dev/null "http://127.0.0.1:$PORT/Login.aspx" && return 0
        sleep 1
    done
    echo "the site did not answer; see $STATE/fastcgi.log" >&2
    return 1
}

prepare() {
    install
    database
    dotnet build src/App.vbproj -nologo -v q
    serve
}

case "${1:-}" in
    start)
        prepare
        echo "Open http://127.0.0.1:$PORT/Login.aspx?UserName=store%20user&HoCode=CL01&IndentOutletCode=ST01&IndentOutletName=Main%20Store"
        ;;
    test)
        prepare
        trap stop EXIT
        DEPT_ISSUE_URL="http://127.0.0.1:$PORT" dotnet test tests/App.Tests/App.Tests.vbproj -nologo
        ;;
    stop) stop ;;
    *) echo "usage: bash run.sh start|test|stop" >&2; exit 2 ;;
esac
