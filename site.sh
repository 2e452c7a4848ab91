#!/usr/bin/env bash
# The purchase order follow-up site on this machine:
#   ./site.sh start   installs what is missing, loads the database with the sample data, builds,
#                     and serves the site with fastcgi-mono-server4 behind nginx on 127.0.0.1:8080
#   ./site.sh stop    stops the site
#   ./site.sh test    starts the site and runs the tests against it
set -eu
cd "$(dirname "$0")"
top=$PWD
run=$top/host/run
url=http://127.0.0.1:8080

install_missing() {
    local missing="" p
    for p in mono-complete mono-fastcgi-server4 nginx-light postgresql; do
        [ "$(dpkg-query -W -f='${db:Status-Status}' "$p" 2>/dev/null)" = installed ] || missing="$missing $p"
    done
    [ -z "$missing" ] || { apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing; }
}

load_database() {
    service postgresql start >/dev/null
    as_postgres() { runuser -u postgres -- psql -qtAc "$1"; }
    [ "$(as_postgres "SELECT 1 FROM pg_roles WHERE rolname = 'pharmacystore'")" = 1 ] ||
        as_postgres "CREATE ROLE pharmacystore LOGIN PASSWORD 'pharmacystore'"
    [ "$(as_postgres "SELECT 1 FROM pg_database WHERE datname = 'pharmacystore'")" = 1 ] ||
        as_postgres "CREATE DATABASE pharmacystore OWNER pharmacystore"
    PGPASSWORD=pharmacystore PGOPTIONS='-c client_min_messages=warning' psql -q -h 127.0.0.1 \
        -U pharmacystore -d pharmacystore -v ON_ERROR_STOP=1 -f db/schema.sql -f db/sample-data.sql
}

stop() {
    [ ! -f "$run/fastcgi.pid" ] || kill "$(cat "$run/fastcgi.pid")" 2>/dev/null || true
    [ ! -f "$run/nginx.pid" ] || nginx -p "$top/" -c host/nginx.conf -s stop 2>/dev/null || true
    rm -f "$run/fastcgi.pid"
}

start() {
    install_missing
    load_database
    dotnet build src/App.vbproj -nologo -v q
    stop
    mkdir -p "$run"
    setsid fastcgi-mono-server4 /applications=/:"$top"/src/ /socket=tcp:127.0.0.1:9000 >"$run/fastcgi.log" 2>&1 &
    echo $! >"$run/fastcgi.pid"
    nginx -p "$top/" -c host/nginx.conf
    for _ in $(seq 60); do
        curl -sf -o /dev/null "$url/SignIn.aspx" && break
        sleep 1
    done
    echo "$url/PharmacyStore/PurchaseOrderFollowup.aspx"
}

case "${1:-}" in
    start) start ;;
    stop) stop ;;
    test) start; dotnet test tests -nologo ;;
    *) echo "usage: $0 start|stop|test" >&2; exit 2 ;;
esac
