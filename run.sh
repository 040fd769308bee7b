#!/usr/bin/env bash
# Builds the eye examination summary and serves it on 127.0.0.1: PostgreSQL (its own data folder,
# the schema loaded on first start), fastcgi-mono-server4 and nginx in front of it.
#   ./run.sh start   builds, starts all three and prints the page's address
#   ./run.sh stop    stops what start started
#   ./run.sh test    builds, starts all three on a fresh database, runs the tests and stops them
# Settings: SITE_PORT (nginx, 8080), FASTCGI_PORT (9000), STATE (data folder, logs; ./run),
# SITE_LANG (the page's culture; the tests serve it as de_DE.UTF-8, which writes dates as 12.03.2020).
# The database's port and name and the log file are read from src/web.config.
set -euo pipefail
cd "$(dirname "$0")"
SITE_PORT=${SITE_PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
STATE=${STATE:-$PWD/run}
CONNECTION=$(grep -o 'connectionString="[^"]*"' src/web.config | cut -d'"' -f2)
DB_PORT=$(grep -o 'Port=[0-9]*' <<< "$CONNECTION" | cut -d= -f2)
DB_NAME=$(grep -o 'Database=[^;]*' <<< "$CONNECTION" | cut -d= -f2)
LOG_FILE=$(grep -o 'key="LogFile" value="~/[^"]*' src/web.config | cut -d/ -f2-)
PG_BIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)

as_postgres() { runuser -u postgres -- "$@"; }

start() {
    dotnet build src/App.vbproj -nologo -v q
    mkdir -p "$STATE"
    if [ ! -d "$STATE/pg" ]; then
        install -d -o postgres -m 700 "$STATE/pg"
        as_postgres "$PG_BIN/initdb" -D "$STATE/pg" -U postgres -A trust > /dev/null
        local new=1
    fi
    as_postgres "$PG_BIN/pg_ctl" -D "$STATE/pg" -l "$STATE/pg/server.log" -w -s \
        -o "-p $DB_PORT -c listen_addresses=127.0.0.1 -c unix_socket_directories=''" start
    if [ -n "${new:-}" ]; then
        "$PG_BIN/createdb" -h 127.0.0.1 -p "$DB_PORT" -U postgres "$DB_NAME"
        "$PG_BIN/psql" -q -h 127.0.0.1 -p "$DB_PORT" -U postgres -d "$DB_NAME" -f src/schema.sql
    fi
    env ${SITE_LANG:+LANG=$SITE_LANG} setsid fastcgi-mono-server4 /applications=/:"$PWD/site" /socket=tcp:127.0.0.1:"$FASTCGI_PORT" \
        > "$STATE/fastcgi.log" 2>&1 < /dev/null &
    echo $! > "$STATE/fastcgi.pid"
    for _ in $(seq 50); do (: > "/dev/tcp/127.0.0.1/$FASTCGI_PORT") 2> /dev/null && break; sleep 0.2; done
    cat > "$STATE/nginx.conf" <<CONF
pid $STATE/nginx.pid;
error_log $STATE/nginx.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:$SITE_PORT;
        root $PWD/site;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
        }
    }
}
CONF
    nginx -c "$STATE/nginx.conf" -e "$STATE/nginx.log"
    echo "http://127.0.0.1:$SITE_PORT/EMR/EyeExamSummay.aspx?pt_no=P&DoCode=D"
}

stop() {
    [ -f "$STATE/nginx.pid" ] && nginx -c "$STATE/nginx.conf" -e "$STATE/nginx.log" -s stop
    [ -f "$STATE/fastcgi.pid" ] && kill -- -"$(cat "$STATE/fastcgi.pid")" && rm "$STATE/fastcgi.pid"
    as_postgres "$PG_BIN/pg_ctl" -D "$STATE/pg" -w -s stop
}

case "${1:-}" in
    start) start ;;
    stop) stop ;;
    test)
        STATE="$STATE/test" SITE_LANG=de_DE.UTF-8
        rm -rf "$STATE"
        trap 'stop; rm -rf "$STATE"' EXIT
        start
        EYEEXAM_URL="http://127.0.0.1:$SITE_PORT/EMR/EyeExamSummay.aspx" EYEEXAM_DB="$CONNECTION" \
            EYEEXAM_LOG="$PWD/site/$LOG_FILE" dotnet test tests -nologo ;;
    *) echo "usage: $0 start|stop|test" >&2; exit 2 ;;
esac
