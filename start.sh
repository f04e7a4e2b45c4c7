#!/usr/bin/env bash
# Builds the site, starts MariaDB (data in .run/), fastcgi-mono-server4 and nginx on 127.0.0.1, and prints the page's URL.
set -euo pipefail
cd "$(dirname "$0")"
root=$PWD run=$PWD/.run
bash stop.sh
mkdir -p "$run" src/App_JScript

npm install --no-audit --no-fund --silent
cp node_modules/jquery/jquery.min.js src/App_JScript/jquery-1.9.1.min.js
dotnet build src/App.vbproj -nologo -v quiet

[ -d "$run/db" ] || mariadb-install-db --no-defaults --datadir="$run/db" --user=root > "$run/mariadb-install.log"
setsid mariadbd --no-defaults --datadir="$run/db" --socket="$run/mysqld.sock" --pid-file="$run/mysqld.pid" \
  --port=3307 --bind-address=127.0.0.1 --user=root > "$run/mysqld.log" 2>&1 < /dev/null &
sql() { mariadb --no-defaults --socket="$run/mysqld.sock" -u root "$@"; }
for i in $(seq 60); do sql -e 'SELECT 1' > /dev/null 2>&1 && break; sleep 0.5; done
sql -e "DROP DATABASE IF EXISTS security; CREATE DATABASE security;
  CREATE OR REPLACE USER security@'127.0.0.1' IDENTIFIED BY 'security'; GRANT SELECT ON security.* TO security@'127.0.0.1';"
sql security < src/App_Data/schema.sql
sql security < src/App_Data/sample-data.sql

PATH="$root/stubs:$PATH" MONO_IOMAP=all setsid fastcgi-mono-server4 /applications=/:"$root/src" \
  /socket=tcp:127.0.0.1:9480 > "$run/fastcgi.log" 2>&1 < /dev/null &
echo $! > "$run/fastcgi.pid"
cat > "$run/nginx.conf" <<CONF
pid $run/nginx.pid;
error_log $run/nginx.log;
events {}
http {
  access_log off;
  server {
    listen 127.0.0.1:8480;
    root $root/src;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:9480;
    }
  }
}
CONF
nginx -c "$run/nginx.conf"

url=http://127.0.0.1:8480/passwords/shared/viewindividualpermissions.aspx?PasswordID=1
for i in $(seq 180); do curl -sf -o /dev/null "$url" && break; sleep 1; done
echo "$url"
