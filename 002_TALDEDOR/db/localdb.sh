#!/usr/bin/env bash
# Local MariaDB for TALDEDOR (never the system service).
#   localdb.sh start DATADIR PORT        start mariadbd in the background (initialise DATADIR when empty)
#   localdb.sh load  DATADIR PORT DBNAME create DBNAME and load db/*.sql when it has no tables
#   localdb.sh stop  DATADIR             stop the server started on DATADIR
# The program logs in over TCP as user taldedor / password TALDEDOR (all rights).
set -euo pipefail
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
CNF="$HERE/server.cnf"
DBUSER=taldedor
DBPASS=TALDEDOR

cmd="${1:-}"; DATADIR="${2:-}"
[ -n "$cmd" ] && [ -n "$DATADIR" ] || { echo "usage: $0 start|load|stop DATADIR [PORT [DBNAME]]" >&2; exit 2; }
mkdir -p "$DATADIR"
DATADIR="$(cd "$DATADIR" && pwd)"
SOCK="$DATADIR/mysqld.sock"
client() { mariadb --no-defaults --protocol=socket --socket="$SOCK" -uroot "$@"; }
alive() { mariadb-admin --no-defaults --protocol=socket --socket="$SOCK" -uroot ping >/dev/null 2>&1; }

case "$cmd" in
  start)
    PORT="${3:?PORT}"
    if alive; then echo "MariaDB already running on $DATADIR"; exit 0; fi
    if [ ! -d "$DATADIR/mysql" ]; then
      mariadb-install-db --defaults-file="$CNF" --datadir="$DATADIR" --user=root \
        --auth-root-authentication-method=socket --skip-test-db >"$DATADIR/install.log" 2>&1 \
        || { cat "$DATADIR/install.log" >&2; exit 1; }
    fi
    nohup mariadbd --defaults-file="$CNF" --datadir="$DATADIR" --socket="$SOCK" --port="$PORT" \
      --bind-address=127.0.0.1 --pid-file="$DATADIR/mysqld.pid" --log-error="$DATADIR/error.log" \
      --user=root >/dev/null 2>&1 &
    for _ in $(seq 1 60); do
      if alive; then
        client -e "CREATE USER IF NOT EXISTS '$DBUSER'@'%' IDENTIFIED BY '$DBPASS';
                   GRANT ALL PRIVILEGES ON *.* TO '$DBUSER'@'%' WITH GRANT OPTION; FLUSH PRIVILEGES;"
        echo "MariaDB running on 127.0.0.1:$PORT (datadir $DATADIR)"; exit 0
      fi
      sleep 1
    done
    echo "MariaDB did not start; see $DATADIR/error.log" >&2; tail -n 20 "$DATADIR/error.log" >&2 || true; exit 1
    ;;
  load)
    DB="${4:?DBNAME}"
    alive || { echo "MariaDB is not running on $DATADIR" >&2; exit 1; }
    client -e "CREATE DATABASE IF NOT EXISTS \`$DB\` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci"
    n=$(client -N -e "SELECT COUNT(*) FROM information_schema.tables WHERE table_schema='$DB'")
    if [ "$n" != "0" ]; then echo "Database $DB already has $n tables; not loaded"; exit 0; fi
    for f in "$HERE"/*.sql; do
      client --database="$DB" < "$f" || { echo "Loading $f failed" >&2; exit 1; }
    done
    echo "Database $DB loaded from $HERE"
    ;;
  stop)
    if alive; then
      mariadb-admin --no-defaults --protocol=socket --socket="$SOCK" -uroot shutdown
      echo "MariaDB on $DATADIR stopped"
    else
      echo "MariaDB on $DATADIR not running"
    fi
    ;;
  *) echo "unknown command $cmd" >&2; exit 2 ;;
esac
