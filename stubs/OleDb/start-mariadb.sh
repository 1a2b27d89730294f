#!/bin/bash
# Starts a local MariaDB for the tests of the OleDb stand-in (Provider=OleMySQL... hands on to it).
# It runs without systemd, as root, with its own data folder, on 127.0.0.1, and makes the test
# database and user. Settings (env): MARIADB_DIR (data folder), MARIADB_PORT, MARIADB_TEST_DB,
# MARIADB_TEST_USER, MARIADB_TEST_PASSWORD. Safe to call when it already runs.
set -e
DIR="${MARIADB_DIR:-/tmp/oledb-mariadb}"
PORT="${MARIADB_PORT:-3306}"
DB="${MARIADB_TEST_DB:-epitest}"
USER_NAME="${MARIADB_TEST_USER:-epitest}"
PASS="${MARIADB_TEST_PASSWORD:-epitest}"
SOCK="$DIR/mysqld.sock"

if ! command -v mariadbd >/dev/null && ! command -v mysqld >/dev/null; then
  apt-get install -y mariadb-server >/dev/null
fi

client() { mariadb --protocol=socket -S "$SOCK" -uroot "$@"; }

if ! client -e "SELECT 1" >/dev/null 2>&1; then
  mkdir -p "$DIR"
  if [ ! -d "$DIR/data/mysql" ]; then
    mariadb-install-db --user=root --datadir="$DIR/data" --auth-root-authentication-method=socket \
      --skip-test-db >"$DIR/install.log" 2>&1
  fi
  mysqld_safe --user=root --datadir="$DIR/data" --socket="$SOCK" --port="$PORT" \
    --bind-address=127.0.0.1 --pid-file="$DIR/mysqld.pid" --log-error="$DIR/error.log" \
    --skip-log-bin >/dev/null 2>&1 &
  for i in $(seq 1 60); do
    client -e "SELECT 1" >/dev/null 2>&1 && break
    sleep 1
  done
  client -e "SELECT 1" >/dev/null || { cat "$DIR/error.log" >&2; exit 1; }
fi

client <<SQL
CREATE DATABASE IF NOT EXISTS \`$DB\`;
CREATE USER IF NOT EXISTS '$USER_NAME'@'127.0.0.1' IDENTIFIED BY '$PASS';
CREATE USER IF NOT EXISTS '$USER_NAME'@'localhost' IDENTIFIED BY '$PASS';
GRANT ALL PRIVILEGES ON \`$DB\`.* TO '$USER_NAME'@'127.0.0.1';
GRANT ALL PRIVILEGES ON \`$DB\`.* TO '$USER_NAME'@'localhost';
FLUSH PRIVILEGES;
SQL
echo "MariaDB on 127.0.0.1:$PORT (socket $SOCK), database $DB, user $USER_NAME"
