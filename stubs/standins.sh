#!/usr/bin/env bash
# Starts the stand-ins for the outside servers that the program's jobs call (README "Outside server stand-ins"), each
# unless its port already answers: stubs/Servers (one process, a port per service; arguments: service names to start
# only those), the SMTP server and Azure Storage. Log in /tmp/garrofen-standins.log. Needs the built exe
# (Garrofen.sln). Called by start.sh.
set -euo pipefail
cd "$(dirname "$0")"
log=/tmp/garrofen-standins.log
data="${GARROFEN_STANDINS:-$HOME/.local/share/GarrofenStandIns}"
mkdir -p "$data"
up() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
# SMTP server: Debian's aiosmtpd on 127.0.0.1:2525, each mail received a file in the Maildir $data/Smtp (new/)
if ! up 2525; then
  if ! /usr/bin/python3 -c 'import aiosmtpd' 2>/dev/null; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq python3-aiosmtpd >/dev/null
  fi
  setsid /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox "$data/Smtp" </dev/null >>"$log" 2>&1 &
fi
# Azure Storage (blobs, queues, tables): the emulator azurite from npm (stubs/Azurite) on its ports 10000-10002 of
# 127.0.0.1, data in $data/Azurite
if ! up 10000; then
  [ -x Azurite/node_modules/.bin/azurite ] || (cd Azurite && npm ci --no-audit --no-fund --loglevel=error >/dev/null)
  setsid Azurite/node_modules/.bin/azurite --location "$data/Azurite" --blobHost 127.0.0.1 --queueHost 127.0.0.1 \
    --tableHost 127.0.0.1 </dev/null >>"$log" 2>&1 &
fi
setsid mono Servers/bin/Debug/net48/Servers.StandIn.exe "$@" </dev/null >>"$log" 2>&1 &
pid=$!
# it binds the free ports, says "ready PID", and ends at once when every port is taken already
for _ in $(seq 80); do
  if grep -q "ready $pid\$" "$log" || ! kill -0 "$pid" 2>/dev/null; then
    for _ in $(seq 80); do up 2525 && up 10001 && exit 0; sleep 0.25; done
    break
  fi
  sleep 0.25
done
tail -n 20 "$log" >&2
exit 1
