#!/usr/bin/env bash
# Starts (or stops) the loopback stand-ins the program talks to: the SOAP web service on 8081,
# the TDS (SQL Server) stand-in on 14330 and an SMTP sink on 2525. Their data lives in $HOSTS_DATA.
# Usage: bash stubs/hosts.sh start|stop
set -u
cd "$(dirname "$0")"
data=${HOSTS_DATA:-/tmp/boomerang-hosts}
mkdir -p "$data"
wait_port() { for _ in $(seq 1 150); do (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null && return 0; sleep 0.2; done; echo "port $1 did not open" >&2; return 1; }
case "${1:-start}" in
start)
  dotnet build SoapService/SoapService.vbproj -nologo -v q -clp:ErrorsOnly >/dev/null || exit 1
  dotnet build TdsServer/TdsServer.vbproj -nologo -v q -clp:ErrorsOnly >/dev/null || exit 1
  mono SoapService/bin/Debug/net48/SoapService.exe 8081 "$data/soap" >"$data/soap.log" 2>&1 & echo $! >"$data/soap.pid"
  dotnet TdsServer/bin/Debug/net10.0/TdsServer.dll "$data/tds" >"$data/tds.log" 2>&1 & echo $! >"$data/tds.pid"
  python3 -m smtpd -n -c DebuggingServer 127.0.0.1:2525 >"$data/smtp.log" 2>&1 & echo $! >"$data/smtp.pid"
  wait_port 8081 && wait_port 14330 && wait_port 2525 || exit 1
  sleep 0.5
  for p in soap tds smtp; do kill -0 "$(cat "$data/$p.pid")" 2>/dev/null || { echo "$p stand-in did not start (port taken?): $data/$p.log" >&2; exit 1; }; done ;;
stop)
  for p in soap tds smtp; do [ -f "$data/$p.pid" ] && kill "$(cat "$data/$p.pid")" 2>/dev/null; rm -f "$data/$p.pid"; done ;;
esac
