#!/bin/bash
# Installs what is missing, builds, starts MariaDB and the site at http://127.0.0.1:8080/.
# Run again, it restarts the site and keeps the data.
set -e
cd "$(dirname "$0")"
if ! command -v fastcgi-mono-server4 nginx mariadbd >/dev/null; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y mono-fastcgi-server4 nginx-light mariadb-server
fi
dotnet build src/App.vbproj
service mariadb start > /tmp/expiry-mariadb.log 2>&1
if ! mariadb -e "USE expiry" 2>/dev/null; then
  mariadb -e "CREATE DATABASE expiry; CREATE USER IF NOT EXISTS expiry@localhost IDENTIFIED BY 'expiry'; GRANT ALL ON expiry.* TO expiry@localhost"
  mariadb expiry < src/App_Data/schema.sql
  mariadb expiry < stubs/accounts.sql
fi
pkill -f fastcgi-mono-server4 || true
pkill nginx || true
PATH="$PWD/stubs:$PATH" setsid fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 > /tmp/expiry-site.log 2>&1 &
nginx -p "$PWD/" -c stubs/nginx.conf 2> /tmp/expiry-nginx.log
curl -sf -o /dev/null --retry 120 --retry-delay 1 --retry-connrefused -u admin:admin http://127.0.0.1:8080/error/nonsecurityadmin.aspx
echo "The site is at http://127.0.0.1:8080/admin/users/default.aspx (sign in as admin / admin)"
