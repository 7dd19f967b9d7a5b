#!/usr/bin/env bash
# ./run.sh start: installs what is missing, builds, and starts MariaDB with the schema and the site
# (fastcgi-mono-server4 behind nginx) on 127.0.0.1:8080. ./run.sh test: the same, then the tests.
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD
RUN=/tmp/checkout-site
export MONO_IOMAP=all

missing=""
for package in mono-complete mono-fastcgi-server4 nginx-light mariadb-server; do
  dpkg -s $package >/dev/null 2>&1 || missing="$missing $package"
done
if [ -n "$missing" ]; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing
fi

mkdir -p $RUN
dotnet build App.slnx
if [ ! -f src/App_JScript/jquery-3.4.1.min.js ]; then
  (cd $RUN && npm pack jquery@3.4.1 --silent)
  tar -xzf $RUN/jquery-3.4.1.tgz -O package/dist/jquery.min.js > src/App_JScript/jquery-3.4.1.min.js
fi

service mariadb start
mariadb < src/App_Data/schema.sql

pkill -f "fastcgi-mono-server4.exe /applications=/:$ROOT/src/" && sleep 1 || true
nohup fastcgi-mono-server4 /applications=/:$ROOT/src/ /socket=tcp:127.0.0.1:9000 > $RUN/fastcgi.log 2>&1 &
cat > $RUN/nginx.conf <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
  access_log off;
  server {
    listen 127.0.0.1:8080;
    root $ROOT/src;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:9000;
    }
  }
}
CONF
[ -f $RUN/nginx.pid ] && kill "$(cat $RUN/nginx.pid)" 2>/dev/null && sleep 1 || true
nginx -c $RUN/nginx.conf

for _ in $(seq 60); do
  curl -sf -o /dev/null http://127.0.0.1:8080/stubs/signin.ashx && break
  sleep 2
done

if [ "${1:-}" = test ]; then
  dotnet test tests/Tests.vbproj
else
  echo "Site: http://127.0.0.1:8080/stubs/signin.ashx?UserID=alice&PasswordID=1&PasswordListID=1&CheckInHour=1&CheckInMin=30&LinkID=1&ProvideAccessReason=False&ShowPopupInsteadOfRedirecting=True"
fi
