#!/usr/bin/env bash
# Starts the site on 127.0.0.1:PORT (default 8080): nginx passes every request by FastCGI to
# fastcgi-mono-server4, which serves src/ as the site root. Creates the database where it is
# missing, prints the page's URL, and stops both servers when it is stopped.
set -euo pipefail
port=${1:-8080}
fastcgi_port=${2:-$((port + 1))}
root=$(cd "$(dirname "$0")" && pwd)
site=$root/src
run=$root/.run/$port
mkdir -p "$run/logs" "$run/temp"
[ -f "$site/App_Data/discovery.db" ] || sqlite3 "$site/App_Data/discovery.db" < "$site/App_Data/schema.sql"

cat > "$run/nginx.conf" <<CONF
daemon off;
pid $run/nginx.pid;
error_log $run/logs/error.log;
events {}
http {
    access_log off;
    client_body_temp_path $run/temp/client_body;
    fastcgi_temp_path $run/temp/fastcgi;
    proxy_temp_path $run/temp/proxy;
    uwsgi_temp_path $run/temp/uwsgi;
    scgi_temp_path $run/temp/scgi;
    server {
        listen 127.0.0.1:$port;
        root $site;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$fastcgi_port;
        }
    }
}
CONF

trap 'kill $(jobs -p) 2>/dev/null; wait' EXIT
trap 'exit 0' INT TERM
fastcgi-mono-server4 /applications=/:"$site" /socket=tcp:127.0.0.1:"$fastcgi_port" &
nginx -p "$run" -c "$run/nginx.conf" &
echo "http://127.0.0.1:$port/passwords/discovery/viewhistory.aspx?DiscoveryJobID=1&JobName=Nightly%20scan&JobType=Hosts"
wait
