#!/bin/sh
# Installs what the report needs, builds it, loads the database and serves the root on http://127.0.0.1:8080.
set -e
cd "$(dirname "$0")"
pacotes="mono-complete mono-fastcgi-server4 nginx-light mariadb-server odbc-mariadb unixodbc"
dpkg -s $pacotes >/dev/null 2>&1 || { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y $pacotes; }
dotnet build stubs/Stubs.vbproj
service mariadb start
mysql < src/schema.sql && mysql < stubs/ExtrasAnuais.sql
mkdir -p run
kill $(cat run/*.pid 2>/dev/null) 2>/dev/null && sleep 1
MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$PWD" /socket=tcp:127.0.0.1:9000 >run/mono.log 2>&1 &
echo $! >run/mono.pid
nginx -p "$PWD/" -c nginx.conf >run/nginx.out 2>&1 &
for i in $(seq 60); do curl -sf -o /dev/null 127.0.0.1:8080/stubs/Entrar.aspx && exit 0; sleep 1; done
exit 1
