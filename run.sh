#!/usr/bin/env bash
# Builds, serves and tests the eight parts (see README.md):
#   ./run.sh build   builds every part, the SQL Server stand-in and the tests
#   ./run.sh start   starts the SQL Server stand-in, mono-fastcgi-server4 and nginx on port 80
#   ./run.sh stop    stops them
#   ./run.sh test    builds, starts Xvfb and the servers, runs the tests and stops it all again
set -eu
cd "$(dirname "$0")"
root=$PWD
state=/tmp/enterprise

build() { dotnet build Enterprise.slnx -nologo -v q; }

start() {
  mkdir -p $state
  mono stubs/SqlServer/bin/SqlServer.exe northwind=004_EmployeeDataService/src/Northwind.sql \
    IssueVision=001_RunFromWeb/src/IssueVision.sql > $state/sqlserver.log 2>&1 &
  echo $! > $state/sqlserver.pid
  fastcgi-mono-server4 /socket=tcp:127.0.0.1:9000 /applications=/DevDays2004_RunFromWeb:$root/001_RunFromWeb/src,/EmployeeDataService:$root/004_EmployeeDataService/src,/EmployeeManagement:$root/006_EmployeeManagement/src,/CodeDownloadWeb:$root/008_CodeDownloadWeb/src \
    > $state/fastcgi.log 2>&1 &
  echo $! > $state/fastcgi.pid
  nginx -p $state -c $root/hosting/nginx.conf
  for i in $(seq 60); do
    curl -sf -o /dev/null http://localhost/CodeDownloadWeb/IssueVisionService.asmx && return 0
    sleep 1
  done
  echo "the servers did not answer; see $state/*.log" >&2; return 1
}

stop() {
  nginx -p $state -c $root/hosting/nginx.conf -s stop 2>/dev/null || true
  for f in $state/*.pid; do [ -f "$f" ] && kill "$(cat "$f")" 2>/dev/null; rm -f "$f"; done
  return 0
}

case "${1:-}" in
  build) build ;;
  start) start ;;
  stop) stop ;;
  test)
    build
    if [ -z "${DISPLAY:-}" ]; then
      Xvfb :99 -screen 0 1280x1024x24 > /dev/null 2>&1 & xvfb=$!
      export DISPLAY=:99
    fi
    trap 'stop; [ -n "${xvfb:-}" ] && kill $xvfb' EXIT
    start
    dotnet test Enterprise.slnx --no-build -nologo --blame-hang-timeout 5m ;;
  *) echo "usage: $0 build|start|stop|test" >&2; exit 2 ;;
esac
