#!/usr/bin/env bash
# Builds Garrofen.sln and runs every test project. Installs what a new machine lacks.
set -euo pipefail
cd "$(dirname "$0")"

need=()
command -v mono >/dev/null 2>&1 || need+=(mono-complete)
command -v xvfb-run >/dev/null 2>&1 || need+=(xvfb)
command -v mariadbd >/dev/null 2>&1 || need+=(mariadb-server)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi

bash stubs/SqlServer/mariadb.sh
export MONO_IOMAP=all
dotnet build Garrofen.sln -nologo -v:q
# databases of the program and the tests, made anew when the model changed (README "SQL Server stand-in"); the tests' own always anew,
# so a run reads the seed and not the rows earlier runs added
mono stubs/SqlServer/bin/Debug/net48/SqlServer.StandIn.exe --fresh garrofen_test garrofen_services garrofen
bash stubs/GarrofenServices/services.sh
out=$(mktemp)
set +e
# one test project at a time: both use the garrofen_test database; on a display of their own (frmImport's test opens the window)
xvfb-run -a dotnet test Garrofen.sln --no-build -nologo -m:1 2>&1 | tee "$out"
rc=${PIPESTATUS[0]}
set -e
passed=$(grep -oE 'Passed: +[0-9]+' "$out" | awk '{s+=$2} END {print s+0}')
failed=$(grep -oE 'Failed: +[0-9]+' "$out" | awk '{s+=$2} END {print s+0}')
echo "$passed passed, $failed failed"
rm -f "$out"
exit $rc
