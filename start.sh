#!/usr/bin/env bash
# Builds the site, then serves it with fastcgi-mono-server4 behind nginx, both on 127.0.0.1.
set -e
cd "$(dirname "$0")"
dotnet build src/App.vbproj -nologo -v quiet
run=/tmp/helpdesk
mkdir -p $run
[ -f $run/nginx.pid ] && kill "$(cat $run/nginx.pid)" 2>/dev/null || true
[ -f $run/mono.pid ] && kill "$(cat $run/mono.pid)" 2>/dev/null || true
sleep 1
setsid fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 > $run/mono.log 2>&1 < /dev/null &
echo $! > $run/mono.pid
nginx -p $run -c "$PWD/nginx.conf"
url=http://127.0.0.1:8080/AddBeneficiary.aspx
for i in $(seq 60); do
    curl -sf -o /dev/null $url && break
    sleep 1
done
echo "The site is at $url"
