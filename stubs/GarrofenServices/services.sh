#!/usr/bin/env bash
# Starts the web API stand-in (README "Web API stand-in") on 127.0.0.1:19102 unless it already answers; log in
# /tmp/garrofen-services.log. Needs the built exe (Garrofen.sln).
set -euo pipefail
cd "$(dirname "$0")"
up() { (exec 3<>/dev/tcp/127.0.0.1/19102) 2>/dev/null; }
up && exit 0
setsid mono bin/Debug/net48/GarrofenServices.StandIn.exe </dev/null >>/tmp/garrofen-services.log 2>&1 &
for _ in $(seq 60); do up && exit 0; sleep 0.25; done
tail -n 20 /tmp/garrofen-services.log >&2
exit 1
