#!/usr/bin/env bash
# Serves the site (src/) with Debian's fastcgi-mono-server4 behind nginx, both on 127.0.0.1.
#   ./site.sh start   prepares the database, builds, and serves http://127.0.0.1:$SITE_PORT/ (default 8080)
#   ./site.sh stop
#   ./site.sh test    starts the site, runs the tests, stops it
# Run as root. FASTCGI_PORT (9000) is the port between nginx and Mono.
set -euo pipefail
cd "$(dirname "$0")"
export SITE_PORT=${SITE_PORT:-8080}
export SITE_URL=http://127.0.0.1:$SITE_PORT/
fastcgi_port=${FASTCGI_PORT:-9000}
run=$PWD/.run

start() {
    db/setup.sh
    dotnet build src
    mkdir -p "$run"
    cat > "$run/nginx.conf" <<EOF
pid $run/nginx.pid;
error_log $run/nginx.log;
events {}
http {
    access_log off;
    client_body_temp_path $run;
    server {
        listen 127.0.0.1:$SITE_PORT;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$fastcgi_port;
        }
    }
}
EOF
    MONO_IOMAP=all setsid fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:"$fastcgi_port" \
        /logfile="$run/fastcgi.log" > "$run/fastcgi.out" 2>&1 < /dev/null &
    echo $! > "$run/fastcgi.pid"
    nginx -c "$run/nginx.conf"
    # The first request starts the application.
    for _ in $(seq 60); do
        curl -sfo /dev/null "http://127.0.0.1:$SITE_PORT/Scripts/jquery-1.10.2.min.js" && return 0
        sleep 1
    done
    echo "the site did not answer; see $run" >&2
    return 1
}

stop() {
    [ -f "$run/nginx.pid" ] && nginx -c "$run/nginx.conf" -s stop || true
    [ -f "$run/fastcgi.pid" ] && kill -- -"$(cat "$run/fastcgi.pid")" 2>/dev/null || true
    rm -f "$run/nginx.pid" "$run/fastcgi.pid"
}

case "${1:-}" in
    start) start ;;
    stop) stop ;;
    test)
        # Built before the site starts: a new App.dll under the running site would restart it.
        dotnet build tests/App.Tests
        start
        status=0
        dotnet test --no-build tests/App.Tests || status=$?
        stop
        exit $status ;;
    *) echo "usage: $0 start|stop|test" >&2; exit 2 ;;
esac
