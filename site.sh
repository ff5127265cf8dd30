#!/usr/bin/env bash
# Builds the site, then starts it or runs the tests against it.
#   ./site.sh start   serves src/ on 127.0.0.1:$PORT (default 8080) until stopped
#   ./site.sh test    serves a copy of src/ on 127.0.0.1:$TEST_PORT (default 8081) and runs the tests
# nginx listens on the port and hands requests to the Mono FastCGI server on the port + 1000.
set -euo pipefail
cd "$(dirname "$0")"
root=$PWD

serve() {
    local site=$1 port=$2 run="$root/.run/$2"
    mkdir -p "$run"
    cat > "$run/nginx.conf" <<CONF
daemon off;
pid $run/nginx.pid;
error_log $run/error.log;
events {}
http {
    access_log off;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    proxy_temp_path $run/proxy;
    uwsgi_temp_path $run/uwsgi;
    scgi_temp_path $run/scgi;
    server {
        listen 127.0.0.1:$port;
        root $site;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$((port + 1000));
        }
    }
}
CONF
    trap 'kill $(jobs -p) 2>/dev/null' EXIT
    fastcgi-mono-server4 /applications=/:"$site" /socket=tcp:127.0.0.1:$((port + 1000)) > "$run/mono.log" 2>&1 &
    nginx -p "$run" -c "$run/nginx.conf" -e "$run/error.log" &
    url="http://127.0.0.1:$port/preferences/notifications.aspx"
    for _ in $(seq 120); do
        curl -sf -o /dev/null "$url" && return
        sleep 1
    done
    echo "the site did not start; see $run" >&2
    exit 1
}

dotnet build src/App.vbproj -nologo -v q
case "${1:-}" in
    start)
        serve "$root/src" "${PORT:-8080}"
        echo "$url"
        wait
        ;;
    test)
        copy=$(mktemp -d)
        cp -r src/. "$copy"
        serve "$copy" "${TEST_PORT:-8081}"
        SITE_URL="$url" SITE_DATA="$copy/App_Data/notifications.xml" SEED_DATA="$root/src/App_Data/notifications.xml" \
            dotnet test tests/App.Tests.vbproj -nologo
        ;;
    *)
        echo "usage: $0 start|test" >&2
        exit 2
        ;;
esac
