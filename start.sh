#!/bin/bash
# Builds the site and serves it on 127.0.0.1:${PORT:-8080}: nginx in front of fastcgi-mono-server4 on the next port. Ctrl-C stops both.
set -e
cd "$(dirname "$0")"
dotnet build src/App.vbproj
port=${PORT:-8080}
mkdir -p obj/run
sed "s/8080/$port/; s/8081/$((port + 1))/" nginx.conf > obj/run/nginx.conf
fastcgi-mono-server4 /applications=/:"$PWD" /socket=tcp:127.0.0.1:$((port + 1)) &
nginx -p "$PWD/obj/run" -c nginx.conf -g 'daemon off;' &
trap 'kill $(jobs -p) 2>/dev/null; exit' INT TERM EXIT
wait -n
