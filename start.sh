#!/usr/bin/env bash
# Builds and starts the desktop program (012) under mono, after the MariaDB, web API and outside server stand-ins; under xvfb-run when there is no display.
set -euo pipefail
cd "$(dirname "$0")"
exe=012_Reserveringsprogramma/src/bin/Debug/net48/Reserveringsprogramma.exe
[ -f "$exe" ] || dotnet build Garrofen.sln -nologo -v:q
bash stubs/SqlServer/mariadb.sh
export MONO_IOMAP=all
mono stubs/SqlServer/bin/Debug/net48/SqlServer.StandIn.exe garrofen_services garrofen
bash stubs/GarrofenServices/services.sh
bash stubs/standins.sh
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a mono "$exe" "$@"
else
  exec mono "$exe" "$@"
fi
