#!/usr/bin/env bash
# Starts the stand-ins for the outside servers that the program's jobs call (README "Outside server stand-ins"), each
# unless its port already answers: stubs/Servers (one process, a port per service; arguments: service names to start
# only those). Log in /tmp/garrofen-standins.log. Needs the built exe (Garrofen.sln). Called by start.sh.
set -euo pipefail
cd "$(dirname "$0")"
log=/tmp/garrofen-standins.log
setsid mono Servers/bin/Debug/net48/Servers.StandIn.exe "$@" </dev/null >>"$log" 2>&1 &
pid=$!
# it binds the free ports, says "ready PID", and ends at once when every port is taken already
for _ in $(seq 80); do
  grep -q "ready $pid\$" "$log" && exit 0
  kill -0 "$pid" 2>/dev/null || exit 0
  sleep 0.25
done
tail -n 20 "$log" >&2
exit 1
