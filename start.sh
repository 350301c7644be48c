#!/bin/bash
# Starts MariaDB with the schema, builds the site and serves src/ at http://127.0.0.1:8080/ in the background.
set -e
cd "$(dirname "$0")"
service mariadb start >/dev/null
mysql -e "CREATE DATABASE IF NOT EXISTS pos; CREATE USER IF NOT EXISTS 'pos'@'localhost' IDENTIFIED BY 'pos';
  CREATE USER IF NOT EXISTS 'pos'@'127.0.0.1' IDENTIFIED BY 'pos'; GRANT ALL ON pos.* TO 'pos'@'localhost', 'pos'@'127.0.0.1'"
mysql pos < src/App_Data/schema.sql
dotnet build src/App.vbproj -v q -nologo
pkill -f fastcgi-mono-server4 || true
nginx -s quit 2>/dev/null || true
PATH="$PWD/stubs:$PATH" nohup fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 < /dev/null > /tmp/fastcgi.log 2>&1 &
cat > /tmp/pos-nginx.conf <<CONF
events {}
http {
  server {
    listen 127.0.0.1:8080;
    root $PWD/src;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
      fastcgi_pass 127.0.0.1:9000;
    }
  }
}
CONF
nginx -c /tmp/pos-nginx.conf > /tmp/nginx.log 2>&1
for i in $(seq 60); do
  curl -sf -o /dev/null http://127.0.0.1:8080/Login.aspx && echo "site at http://127.0.0.1:8080/CashOut/Cash.aspx" && exit 0
  sleep 2
done
echo "site did not answer; see /tmp/fastcgi.log" >&2; exit 1
