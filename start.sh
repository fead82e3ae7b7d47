#!/bin/bash
# Builds the site and starts MariaDB, Mono's FastCGI server and nginx on 127.0.0.1; running it again does no harm.
set -e
cd "$(dirname "$0")"
mkdir -p run
dotnet build src/App.vbproj -nologo -v q
service mariadb status >/dev/null || service mariadb start
mysql -e "USE pos" 2>/dev/null || mysql < src/App_Data/pos.sql
if ! pgrep -f "socket=tcp:127.0.0.1:9000" >/dev/null; then
    nohup fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 >run/fastcgi.log 2>&1 &
fi
pgrep -f "nginx -p .* -c nginx.conf" >/dev/null || nginx -p "$PWD" -c nginx.conf
for i in $(seq 60); do curl -sfo /dev/null http://127.0.0.1:8080/LinkOtherSystem_LinkBlt.aspx && break; sleep 1; done
echo "http://127.0.0.1:8080/LinkBuzzeBeePaymentConditionSetting.aspx and http://127.0.0.1:8080/LinkOtherSystem_LinkBlt.aspx"
