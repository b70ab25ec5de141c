#!/usr/bin/env bash
# ./run.sh start   install what is missing, build, then start the data base (schema and sample data when new), the site and its host
# ./run.sh test    start as above, then run the tests
# ./run.sh stop    stop the site and its host
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$(pwd)
SITE=$ROOT/build/site
PACKAGES="mono-complete mono-fastcgi-server4 nginx-light postgresql libjs-jquery libjs-jquery-ui libjs-jquery-ui-theme-base
  binutils-mingw-w64-x86-64 cpp"

install() {
  if ! dpkg -s $PACKAGES >/dev/null 2>&1; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $PACKAGES
  fi
}

build() {
  dotnet build src/App.vbproj -c Release -o build/bin/app
  dotnet build stubs/Stubs.vbproj -c Release -o build/bin/stubs
  rm -rf "$SITE" && mkdir -p "$SITE/bin"
  cp build/bin/app/*.dll build/bin/stubs/Stubs.dll "$SITE/bin/"
  cp -r src/web.config src/img "$SITE/"
}

database() {
  pg_ctlcluster 15 main status >/dev/null 2>&1 || pg_ctlcluster 15 main start -o "-c listen_addresses=127.0.0.1"
  if [ -z "$(su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = 'medfav'\"")" ]; then
    [ -n "$(su postgres -c "psql -tAc \"SELECT 1 FROM pg_roles WHERE rolname = 'medfav'\"")" ] ||
      su postgres -c "psql -q -c \"CREATE ROLE medfav LOGIN PASSWORD 'medfav'\""
    su postgres -c "psql -q -c 'CREATE DATABASE medfav OWNER medfav'"
    for f in schema sample-data; do
      PGPASSWORD=medfav psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U medfav -d medfav -f "src/Database/$f.sql"
    done
  fi
}

stop() {
  [ -f build/nginx/nginx.pid ] && kill "$(cat build/nginx/nginx.pid)" 2>/dev/null || true
  [ -f build/fastcgi.pid ] && kill "$(cat build/fastcgi.pid)" 2>/dev/null || true
  sleep 1
}

start() {
  install
  build
  database
  stop
  mkdir -p build/nginx/temp
  nohup fastcgi-mono-server4 /applications=/:"$SITE" /socket=tcp:127.0.0.1:9000 >build/fastcgi.log 2>&1 &
  echo $! >build/fastcgi.pid
  nginx -p "$ROOT/build/nginx/" -c "$ROOT/host/nginx.conf"
  for _ in $(seq 60); do
    curl -sf -o /dev/null http://127.0.0.1:8080/Login.aspx && break
    sleep 1
  done
  echo "Sign in at http://127.0.0.1:8080/Login.aspx"
}

case "${1:-}" in
  start) start ;;
  stop) stop ;;
  test) start; dotnet test tests/App.Tests.vbproj ;;
  *) echo "usage: $0 start|test|stop" >&2; exit 2 ;;
esac
