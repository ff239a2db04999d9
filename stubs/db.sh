#!/usr/bin/env bash
# Stand-in for the host's SQL Server: a private MariaDB in SQL Server mode on 127.0.0.1.
# Usage: stubs/db.sh start|stop   (port: GARLAREN_DB_PORT, default 3307)
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
port=${GARLAREN_DB_PORT:-3307}
dir=${GARLAREN_DB_DIR:-/tmp/garlaren-mariadb}
opts=(--no-defaults --datadir="$dir/data" --socket="$dir/mysqld.sock" --pid-file="$dir/mysqld.pid"
      --port="$port" --bind-address=127.0.0.1 --user=root --sql-mode=MSSQL --lower-case-table-names=1
      --character-set-server=utf8mb4 --skip-log-bin)
sql() { mariadb --no-defaults --socket="$dir/mysqld.sock" -uroot "$@"; }

case "${1:-}" in
start)
    if ! sql -e 'SELECT 1' >/dev/null 2>&1; then
        if [ ! -d "$dir/data/mysql" ]; then
            mkdir -p "$dir/data"
            mariadb-install-db "${opts[@]}" --auth-root-authentication-method=normal >"$dir/install.log" 2>&1
        fi
        mariadbd "${opts[@]}" >"$dir/mariadbd.log" 2>&1 &
        for _ in $(seq 60); do sql -e 'SELECT 1' >/dev/null 2>&1 && break; sleep 0.5; done
    fi
    sql -e 'DROP DATABASE IF EXISTS garlaren; CREATE DATABASE garlaren;'
    sql garlaren <"$here/../src/GarlaRen.sql"
    sql garlaren <"$here/host.sql"
    ;;
stop)
    [ -f "$dir/mysqld.pid" ] && kill "$(cat "$dir/mysqld.pid")" 2>/dev/null || true
    ;;
*)
    echo "usage: $0 start|stop" >&2; exit 2 ;;
esac
