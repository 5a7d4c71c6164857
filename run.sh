#!/usr/bin/env bash
# Theatre Equipment Assignments: build, start and test.
#   bash run.sh start   build; start MariaDB with the schema and data, the site and nginx; print the page's address
#   bash run.sh test    build, start, run the tests under Mono, stop
#   bash run.sh stop    stop what start started
set -euo pipefail
cd "$(dirname "$0")"
root=$PWD
run=$root/build/run
url=http://127.0.0.1:8080

build() {
    [ -d node_modules ] || npm ci --no-audit --no-fund
    dotnet build src/App.vbproj -nologo -v quiet
    dotnet build stubs/SignIn.vbproj -nologo -v quiet
    # jQuery, jQuery UI and its cupertino theme, where the page's links point
    mkdir -p build/site/jqueryui/js build/site/jqueryui/css/cupertino
    cp node_modules/jquery/dist/jquery.min.js node_modules/jquery-ui/dist/jquery-ui.min.js build/site/jqueryui/js/
    cp -r node_modules/jquery-ui/dist/themes/cupertino/images build/site/jqueryui/css/cupertino/
    cp node_modules/jquery-ui/dist/themes/cupertino/jquery-ui.min.css build/site/jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css
}

stop() {
    for name in nginx fastcgi db; do
        [ -f "$run/$name.pid" ] && kill "$(cat "$run/$name.pid")" 2>/dev/null || true
        rm -f "$run/$name.pid"
    done
    sleep 1
}

wait_for() {
    for _ in $(seq 120); do "$@" >/dev/null 2>&1 && return 0; sleep 1; done
    echo "run.sh: gave up waiting for: $*" >&2
    return 1
}

start() {
    stop
    mkdir -p "$run/tmp"
    # MariaDB on 127.0.0.1:3307 (the Theatre connection string in web.config), its data under build/run/db
    [ -d "$run/db/mysql" ] || mariadb-install-db --no-defaults --datadir="$run/db" --user=root >"$run/db.log"
    mariadbd --no-defaults --datadir="$run/db" --socket="$run/db.sock" --port=3307 --bind-address=127.0.0.1 \
        --user=root --pid-file="$run/db.pid" >>"$run/db.log" 2>&1 &
    wait_for mariadb-admin --socket="$run/db.sock" ping
    cat src/Database/schema.sql src/Database/data.sql - <<'SQL' | mariadb --socket="$run/db.sock"
CREATE USER IF NOT EXISTS 'theatre'@'127.0.0.1' IDENTIFIED BY 'theatre';
GRANT ALL ON theatre.* TO 'theatre'@'127.0.0.1';
SQL
    # The site under Mono's FastCGI server on 127.0.0.1:9000, behind nginx on 127.0.0.1:8080
    fastcgi-mono-server4 --applications=/:"$root/build/site" --socket=tcp:127.0.0.1:9000 >"$run/fastcgi.log" 2>&1 &
    echo $! >"$run/fastcgi.pid"
    nginx -p "$run/" -c "$root/nginx.conf"
    wait_for curl -sf "$url/Img/add.png"
    echo "The page: $url/Theatre/EquipmentAssignments.aspx?Tbslno=1 (bookings 1 and 3 are open, 2 is completed)"
}

case "${1:-}" in
    start) build; start ;;
    stop) stop ;;
    test)
        build
        dotnet build tests/Tests.vbproj -nologo -v quiet
        start
        trap stop EXIT
        mono tests/bin/xunit.console.exe tests/bin/Tests.dll ;;
    *) echo "usage: bash run.sh start|test|stop" >&2; exit 2 ;;
esac
