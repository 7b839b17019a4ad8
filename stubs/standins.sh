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
  { grep -q "ready $pid\$" "$log" || ! kill -0 "$pid" 2>/dev/null; } && up 2525 && up 10001 && break
  sleep 0.25
done
up 2525 && up 10001 || { tail -n 20 "$log" >&2; exit 1; }
# The queues of the channel-manager storage account that the company's platform holds and reads, which the program only
# writes to (029 StorageQueueGateway; e.g. "Reserveringen ophalen" of Cubilis and SmartHOTEL: new-reservations-queue):
# made in azurite (its development account and key; an existing queue stays)
/usr/bin/python3 - channel-manager-queue new-reservations-queue modified-reservations-queue channel-manager-batch \
  channel-manager-platform <<'PY'
import base64, email.utils, hashlib, hmac, sys, urllib.request
account = 'devstoreaccount1'
key = base64.b64decode('Eby8vdM02xNOcqFlqUwJPLlmEtlCDXJ1OUzFT50uSRZ6IFsuFq2UVErCz4I6tq/K1SZFPTOtr/KBHBeksoGMGw==')
for queue in sys.argv[1:]:
    headers = {'x-ms-date': email.utils.formatdate(usegmt=True), 'x-ms-version': '2019-02-02'}
    signed = 'PUT\n' + '\n' * 11 + ''.join(k + ':' + v + '\n' for k, v in sorted(headers.items())) + '/' + account + '/' + account + '/' + queue
    headers['Authorization'] = 'SharedKey ' + account + ':' + base64.b64encode(hmac.new(key, signed.encode(), hashlib.sha256).digest()).decode()
    urllib.request.urlopen(urllib.request.Request('http://127.0.0.1:10001/' + account + '/' + queue, method='PUT', headers=headers))
PY
