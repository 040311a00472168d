#!/usr/bin/env bash
# Builds the site, starts MariaDB (database, schema and sample data), fastcgi-mono-server4 and
# nginx on 127.0.0.1, and prints the address to open. `./start.sh stop` stops them.
set -e
cd "$(dirname "$0")"
root=$PWD run=$PWD/run
if [ "$1" = stop ]; then
    for p in "$run"/*.pid; do [ -f "$p" ] && { kill "$(cat "$p")" 2>/dev/null || true; }; rm -f "$p"; done
    exit 0
fi
dotnet build src/App.vbproj -nologo -v q
mkdir -p "$run"
if [ ! -d "$run/db" ]; then
    mysql_install_db --datadir="$run/db" --user=mysql >/dev/null
fi
chown -R mysql "$run"
if [ ! -S "$run/mysqld.sock" ]; then
    mariadbd --datadir="$run/db" --socket="$run/mysqld.sock" --port=3316 --bind-address=127.0.0.1 \
        --user=mysql --pid-file="$run/mysqld.pid" >"$run/mysqld.log" 2>&1 &
    for i in $(seq 60); do [ -S "$run/mysqld.sock" ] && break; sleep 1; done
fi
sql() { mysql --socket="$run/mysqld.sock" -u root "$@"; }
sql -e "CREATE DATABASE IF NOT EXISTS bank;
    CREATE USER IF NOT EXISTS helpdesk@'127.0.0.1' IDENTIFIED BY 'helpdesk';
    GRANT ALL ON bank.* TO helpdesk@'127.0.0.1';"
sql bank <src/App_Data/schema.sql
sql bank <stubs/sample-data.sql
if [ ! -f "$run/fastcgi.pid" ]; then
    PATH=$root/stubs:$PATH MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$root/src" \
        /socket=tcp:127.0.0.1:9016 >"$run/fastcgi.log" 2>&1 &
    echo $! >"$run/fastcgi.pid"
fi
cat >"$run/nginx.conf" <<CONF
pid $run/nginx.pid;
error_log $run/nginx.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:8016;
        root $root/src;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:9016;
        }
    }
}
CONF
[ -f "$run/nginx.pid" ] || nginx -p "$run" -c "$run/nginx.conf"
url="http://127.0.0.1:8016/HelpDeskStart.axd?user=teller1&customer=1001"
for i in $(seq 120); do curl -sf -o /dev/null "$url" && break; sleep 1; done
echo "Open $url"
