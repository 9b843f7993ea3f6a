#!/usr/bin/env bash
# Serves the web root (default src/) with mono-fastcgi-server4 behind nginx on 127.0.0.1:PORT
# (default 8080) until stopped; stops both servers when it ends.
# Usage: ./start.sh [PORT] [WEBROOT]    The page is then at http://127.0.0.1:PORT/NS/NSSettings.aspx
set -eu
port=${1:-8080}
webroot=$(cd "${2:-$(dirname "$0")/src}" && pwd)
run=$(mktemp -d)
trap 'kill $(jobs -p) 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
cat > "$run/nginx.conf" <<CONF
user root;
worker_processes 1;
daemon off;
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
    access_log off;
    charset utf-8;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    proxy_temp_path $run/proxy;
    uwsgi_temp_path $run/uwsgi;
    scgi_temp_path $run/scgi;
    server {
        listen 127.0.0.1:$port;
        root $webroot;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass unix:$run/fastcgi.sock;
        }
    }
}
CONF
fastcgi-mono-server4 /applications=/:"$webroot" /socket=unix:"$run/fastcgi.sock" &
nginx -c "$run/nginx.conf" &
wait -n
