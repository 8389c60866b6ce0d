#!/usr/bin/env bash
# bash run.sh install | build | start | test
#   install  installs what is missing: Debian's packages, then the npm and NuGet packages
#   build    builds src/App.vbproj into src/bin
#   start    builds, starts PostgreSQL (creating the database and its schema when missing) and serves the site
#            on http://127.0.0.1:$PORT (default 8080) with fastcgi-mono-server4 behind nginx, in the foreground
#   test     install, build, start the site in the background, run the tests against it, stop it
set -euo pipefail
cd "$(dirname "$0")"
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
export PORT

install() {
    if ! command -v mono >/dev/null || ! command -v fastcgi-mono-server4 >/dev/null || ! command -v nginx >/dev/null || ! command -v pg_ctlcluster >/dev/null || ! command -v curl >/dev/null; then
        apt-get update -q
        DEBIAN_FRONTEND=noninteractive apt-get install -y -q mono-complete mono-fastcgi-server4 nginx-light postgresql curl
    fi
    npm ci --no-audit --no-fund
    dotnet restore src/App.vbproj
}

build() {
    dotnet build src/App.vbproj -nologo -v q
}

database() {
    pg_ctlcluster 15 main status >/dev/null 2>&1 || pg_ctlcluster 15 main start
    su postgres -c "psql -tAc \"SELECT 1 FROM pg_roles WHERE rolname = 'cas'\"" | grep -q 1 ||
        su postgres -c "psql -c \"CREATE ROLE cas LOGIN PASSWORD 'cas'\""
    su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = 'cas'\"" | grep -q 1 ||
        su postgres -c "createdb -O cas cas"
    PGPASSWORD=cas psql -q -h 127.0.0.1 -U cas -d cas -f db/schema.sql
}

start() {
    build
    database
    local dir
    dir=$(mktemp -d)
    cat > "$dir/nginx.conf" <<CONF
pid $dir/nginx.pid;
error_log $dir/error.log;
events {}
http {
    access_log off;
    client_body_temp_path $dir;
    server {
        listen 127.0.0.1:$PORT;
        root $PWD/src;
        location / {
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
    nginx -c "$dir/nginx.conf" -g 'daemon off;' &
    local nginx=$!
    fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:$FASTCGI_PORT &
    local fastcgi=$!
    trap "kill $nginx $fastcgi 2>/dev/null" EXIT
    trap 'exit 143' TERM INT
    echo "Serving http://127.0.0.1:$PORT/EMR/ERDischargeSummary.aspx"
    wait $fastcgi
}

run_tests() {
    install
    build
    dotnet build tests/App.Tests.vbproj -nologo -v q
    start > /tmp/erdischarge-site.log 2>&1 &
    site=$!
    trap 'kill $site; wait $site || true' EXIT
    for _ in $(seq 1 60); do
        curl -sf -o /dev/null "http://127.0.0.1:$PORT/Login.aspx" && break
        sleep 1
    done
    dotnet test tests/App.Tests.vbproj --no-build -nologo | tee /tmp/erdischarge-tests.log
    sed -nE 's/.*Failed: +([0-9]+), Passed: +([0-9]+).*/\2 passed, \1 failed/p' /tmp/erdischarge-tests.log
}

case "${1:-start}" in
    install | build | start) "$1" ;;
    test) run_tests ;;
    *) echo "usage: bash run.sh install|build|start|test" >&2; exit 2 ;;
esac
