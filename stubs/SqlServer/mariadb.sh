#!/usr/bin/env bash
# Starts the MariaDB that stands in for SQL Server (README "SQL Server stand-in") unless it already runs:
# 127.0.0.1:3307, data in /tmp/garrofen-mariadb, user garrofen (password garrofen) owning the garrofen* databases.
# Runs mariadbd directly (no systemd); safe to call again while the server runs.
set -euo pipefail
dir=${GARROFEN_MARIADB_DIR:-/tmp/garrofen-mariadb}
sock=$dir/mysqld.sock
ping() { mariadb-admin --no-defaults --socket="$sock" -uroot ping >/dev/null 2>&1; }
ping && exit 0

opts=(--no-defaults --datadir="$dir/data" --lower-case-table-names=1 --user="$(id -un)")
if [ ! -d "$dir/data/mysql" ]; then
  mkdir -p "$dir"
  rm -rf "$dir/data"
  mariadb-install-db "${opts[@]}" --auth-root-authentication-method=normal --skip-test-db >"$dir/install.log" 2>&1
fi
setsid mariadbd "${opts[@]}" --bind-address=127.0.0.1 --port=3307 --socket="$sock" --pid-file="$dir/mariadbd.pid" \
  --log-error="$dir/error.log" --old-mode=NO_NULL_COLLATION_IDS --skip-name-resolve \
  --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci </dev/null >/dev/null 2>&1 &
for _ in $(seq 120); do ping && break; sleep 0.5; done
ping || { tail -n 20 "$dir/error.log" >&2; exit 1; }
mariadb --no-defaults --socket="$sock" -uroot <<'SQL'
CREATE USER IF NOT EXISTS 'garrofen'@'127.0.0.1' IDENTIFIED BY 'garrofen';
CREATE USER IF NOT EXISTS 'garrofen'@'localhost' IDENTIFIED BY 'garrofen';
GRANT ALL PRIVILEGES ON `garrofen%`.* TO 'garrofen'@'127.0.0.1';
GRANT ALL PRIVILEGES ON `garrofen%`.* TO 'garrofen'@'localhost';
SQL
