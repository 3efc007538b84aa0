#!/usr/bin/env bash
# Builds everything, sets up the database and serves the site under Mono's ASP.NET:
# fastcgi-mono-server4 on 127.0.0.1:9000 behind nginx, which listens where
# 001_DotNetCoreBannerManagement/nginx.conf says (127.0.0.1:8080). Run as root.
set -e
cd "$(dirname "$0")"
dotnet build BannerManagement.slnx
./setup-db.sh
site="$PWD/001_DotNetCoreBannerManagement"
[ -f /tmp/banner-nginx.pid ] && nginx -p "$site" -c nginx.conf -s stop && sleep 1
pkill -f "fastcgi-mono-server4.exe .*/socket=tcp:127.0.0.1:9000" && sleep 1
nohup fastcgi-mono-server4 /applications=/:"$site/src" /socket=tcp:127.0.0.1:9000 > /tmp/banner-fastcgi.log 2>&1 &
until (exec 3<>/dev/tcp/127.0.0.1/9000) 2>/dev/null; do sleep 1; done
nginx -p "$site" -c nginx.conf
