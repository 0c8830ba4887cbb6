#!/bin/sh
# Database stand-in: starts MariaDB 10.11 (Debian mariadb-server) on 127.0.0.1 in place of the
# FMA database servers (Oracle through MSDAORA, SQL Server), which cannot run here.
# Oracle mode (sql_mode ORACLE, PAD_CHAR_TO_FULL_LENGTH, and NO_BACKSLASH_ESCAPES, as neither Oracle
# nor SQL Server reads a backslash in a string as an escape), lower_case_table_names=1, one database
# per schema. Creates the data directory when absent, then (every time, idempotently) the
# databases, the account the code's connection string names, the helper functions and the schema
# with its few seed rows. Exits when the server is ready.
#   FMA_DB_DIR   data directory root (default /tmp/fma-mariadb)
#   FMA_DB_PORT  TCP port on 127.0.0.1 (default 3306)
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
ROOT=$(cd "$HERE/../.." && pwd)
DIR=${FMA_DB_DIR:-/tmp/fma-mariadb}
PORT=${FMA_DB_PORT:-3306}
SOCK=$DIR/mariadb.sock
DATA=$DIR/data

mkdir -p "$DIR"
if [ ! -d "$DATA/mysql" ]; then
    mariadb-install-db --no-defaults --user=root --datadir="$DATA" \
        --lower-case-table-names=1 --auth-root-authentication-method=socket >"$DIR/install.log" 2>&1 ||
        { echo "mariadb-install-db failed; see $DIR/install.log" >&2; exit 1; }
fi

if ! mariadb-admin --no-defaults --socket="$SOCK" -uroot ping >/dev/null 2>&1; then
    mariadbd --no-defaults --user=root --datadir="$DATA" --socket="$SOCK" \
        --port="$PORT" --bind-address=127.0.0.1 --skip-name-resolve --skip-log-bin \
        --lower-case-table-names=1 --sql-mode=ORACLE,PAD_CHAR_TO_FULL_LENGTH,NO_BACKSLASH_ESCAPES \
        --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
        --pid-file="$DIR/mariadb.pid" --log-error="$DIR/mariadb.err" >/dev/null 2>&1 &
    PID=$!
    i=0
    until mariadb-admin --no-defaults --socket="$SOCK" -uroot ping >/dev/null 2>&1; do
        i=$((i + 1))
        if [ $i -gt 60 ] || ! kill -0 "$PID" 2>/dev/null; then echo "MariaDB did not start; see $DIR/mariadb.err" >&2; exit 1; fi
        sleep 1
    done
fi

# The ODBC driver the OleDb/SqlClient stand-ins name ({MariaDB Unicode}); Debian's odbc-mariadb
# registers it, this registers it where that has not happened.
if ! odbcinst -q -d -n "MariaDB Unicode" >/dev/null 2>&1; then
    DRV=$(find /usr/lib -name libmaodbc.so 2>/dev/null | head -n 1)
    printf '[MariaDB Unicode]\nDriver=%s\nDescription=MariaDB Connector/ODBC(Unicode)\n' "$DRV" >"$DIR/odbcinst.ini"
    odbcinst -i -d -f "$DIR/odbcinst.ini" >/dev/null
fi

for f in "$HERE/setup.sql" "$HERE/host-schema.sql" "$ROOT"/LanriTra/db/*.sql; do
    [ -f "$f" ] || continue
    mariadb --no-defaults --socket="$SOCK" -uroot < "$f" || { echo "failed: $f" >&2; exit 1; }
done
echo "MariaDB ready on 127.0.0.1:$PORT"
