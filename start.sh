#!/usr/bin/env bash
# Builds the program and serves http://localhost:8080/CheckStatusAfterPay.aspx until stopped (Ctrl-C):
# the stand-in of the bank's service from stubs/ on localhost:8081, fastcgi-mono-server4 on
# 127.0.0.1:9000 serving / from src/, and nginx on 127.0.0.1:8080 (host/nginx.conf).
# Given a command, it runs that command while serving instead, then stops all and exits with its status.
set -eu
cd "$(dirname "$0")"
dotnet build src/renvolio.vbproj
dotnet build stubs/ReferencePaymentStandIn.vbproj
trap 'kill $(jobs -p) 2>/dev/null; wait' EXIT
trap 'exit 130' INT TERM
mono stubs/bin/ReferencePaymentStandIn.exe &
fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 &
nginx -p "$PWD/" -c host/nginx.conf -e stderr &
# The first request builds the page; wait until it answers.
for i in $(seq 60); do
  curl -sf -o /dev/null 'http://localhost:8080/CheckStatusAfterPay.aspx' && break
  sleep 1
done
echo "serving http://localhost:8080/CheckStatusAfterPay.aspx"
if [ $# -gt 0 ]; then "$@"; else wait; fi
