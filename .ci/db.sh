#!/bin/bash
# Starts the MariaDB stand-in for the SQL Server database (127.0.0.1:3306, lower_case_table_names=1),
# creates database and user bss, writes the ODBC DSN BSS and reloads schema and seed from
# 001_brineTro/src/sql/*.sql. Run as root; safe to run again (the data starts from the seed each time).
set -euo pipefail
REPO="$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)"
DATADIR=/var/lib/mysql-bss
SOCK=/run/mysqld/mysqld-bss.sock
LOG=/var/log/mysql-bss.err
SQL="mariadb --no-defaults --socket=$SOCK -uroot"

mkdir -p /run/mysqld
chown mysql:mysql /run/mysqld

if ! mariadb-admin --no-defaults --socket="$SOCK" -uroot ping >/dev/null 2>&1; then
    # The distribution's own server (if apt started one) would hold port 3306.
    if (exec 3<>/dev/tcp/127.0.0.1/3306) 2>/dev/null; then
        service mariadb stop >/dev/null 2>&1 || service mysql stop >/dev/null 2>&1 || true
    fi
    if [ ! -d "$DATADIR/mysql" ]; then
        mkdir -p "$DATADIR"
        chown mysql:mysql "$DATADIR"
        mariadb-install-db --no-defaults --user=mysql --datadir="$DATADIR" \
            --lower-case-table-names=1 --auth-root-authentication-method=socket \
            --skip-test-db >/dev/null
    fi
    setsid nohup mariadbd --no-defaults --user=mysql --datadir="$DATADIR" --socket="$SOCK" \
        --pid-file="$DATADIR/mariadbd.pid" --port=3306 --bind-address=127.0.0.1 \
        --lower-case-table-names=1 --character-set-server=utf8mb4 \
        --collation-server=utf8mb4_general_ci --log-error="$LOG" </dev/null >/dev/null 2>&1 &
    for _ in $(seq 1 60); do
        mariadb-admin --no-defaults --socket="$SOCK" -uroot ping >/dev/null 2>&1 && break
        sleep 1
    done
    mariadb-admin --no-defaults --socket="$SOCK" -uroot ping >/dev/null 2>&1 \
        || { echo "db.sh: MariaDB did not start, see $LOG" >&2; exit 1; }
fi

$SQL <<'SQLEOF'
DROP DATABASE IF EXISTS bss;
CREATE DATABASE bss CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'bss'@'localhost' IDENTIFIED BY 'bss';
CREATE USER IF NOT EXISTS 'bss'@'127.0.0.1' IDENTIFIED BY 'bss';
GRANT ALL PRIVILEGES ON bss.* TO 'bss'@'localhost';
GRANT ALL PRIVILEGES ON bss.* TO 'bss'@'127.0.0.1';
FLUSH PRIVILEGES;
SQLEOF

for f in "$REPO"/001_brineTro/src/sql/*.sql; do
    $SQL bss < "$f"
done

# The DSN's driver: MariaDB's, behind the shim of stubs/odbc (the catalog length, see its top).
MADIR=/usr/lib/$(gcc -print-multiarch)/odbc
SHIM=/usr/local/lib/libmaodbcshim.so
gcc -shared -fPIC -O2 -o "$SHIM" "$REPO/stubs/odbc/maodbcshim.c" -Wl,--no-as-needed "$MADIR/libmaodbc.so" \
    -Wl,-rpath,"$MADIR" -ldl

# DSN BSS: replace an earlier [BSS] section, keep any other DSN.
touch /etc/odbc.ini
awk '/^\[/{skip = ($0 == "[BSS]")} !skip' /etc/odbc.ini > /etc/odbc.ini.tmp
cat >> /etc/odbc.ini.tmp <<INIEOF
[BSS]
Driver=$SHIM
SERVER=127.0.0.1
PORT=3306
DATABASE=bss
OPTION=67108864
INITSTMT=SET SESSION sql_mode=CONCAT(@@sql_mode,',NO_BACKSLASH_ESCAPES')
INIEOF
mv /etc/odbc.ini.tmp /etc/odbc.ini
echo "db.sh: MariaDB on 127.0.0.1:3306, database bss loaded, DSN BSS written"
