#!/usr/bin/env bash
# Stand-in for the suite's SQL Server (it can't be had here): one MariaDB server on 127.0.0.1:3306, shared by every
# part, with lower_case_table_names=1, utf8mb4, the application database literally named `dbo` (so T-SQL's dbo.X
# resolves), its stored function GETDATE() (NOW(3)) and the user the programs connect as (reformes / pw).
#   bash stubs/mariadb.sh start   starts the server unless it runs, then makes sure database, user and function exist
#   bash stubs/mariadb.sh stop
# Data, socket, pid and log in $MARIADB_DIR (default /tmp/mariadb). Runs as root (as on a fresh machine and in CI).
set -euo pipefail
dir=${MARIADB_DIR:-/tmp/mariadb}; sock=$dir/mysqld.sock
mkdir -p "$dir"
exec 9>"$dir/lock"
flock 9
sql() { mariadb --no-defaults -uroot -S "$sock" "$@"; }
up() { sql -e 'SELECT 1' >/dev/null 2>&1; }

case ${1:-start} in
start)
  if ! up; then
    if [ ! -d "$dir/data/mysql" ]; then
      mariadb-install-db --no-defaults --datadir="$dir/data" --user=root --skip-test-db \
        --auth-root-authentication-method=socket > "$dir/install.log" 2>&1 || { cat "$dir/install.log" >&2; exit 1; }
    fi
    (setsid mariadbd --no-defaults --datadir="$dir/data" --socket="$sock" --pid-file="$dir/mariadb.pid" \
      --log-error="$dir/error.log" --user=root --bind-address=127.0.0.1 --port=3306 --skip-name-resolve \
      --lower_case_table_names=1 --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
      < /dev/null > /dev/null 2>&1 9>&- &)
    for _ in $(seq 120); do up && break; sleep 0.5; done
    up || { tail -n 20 "$dir/error.log" >&2; exit 1; }
  fi
  sql <<'SQL'
CREATE DATABASE IF NOT EXISTS dbo CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE USER IF NOT EXISTS 'reformes'@'%' IDENTIFIED BY 'pw';
GRANT ALL ON dbo.* TO 'reformes'@'%';
CREATE FUNCTION IF NOT EXISTS dbo.GETDATE() RETURNS DATETIME(3) NOT DETERMINISTIC RETURN NOW(3);
SQL
  ;;
stop)
  if [ -f "$dir/mariadb.pid" ]; then
    pid=$(cat "$dir/mariadb.pid")
    kill "$pid" 2>/dev/null || true
    for _ in $(seq 100); do kill -0 "$pid" 2>/dev/null || break; sleep 0.2; done
  fi
  ;;
*) echo "usage: mariadb.sh start|stop" >&2; exit 2 ;;
esac
