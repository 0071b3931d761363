#!/usr/bin/env bash
# Sets up the PeopleSoft stand-in: a SQLite database behind a T-SQL rewriting
# ODBC shim, standing in for PeopleSoft's SQL Server in tests.
#
#   bash stubs/peoplesoft/setup.sh DIR
#
# Builds into DIR (idempotent; the database is rebuilt each run so its dates
# are relative to today):
#   DIR/libpsstandin.so  the shim driver (shim.c), linked to the SQLite ODBC driver
#   DIR/peoplesoft.db    schema.sql + data.sql
#   DIR/odbcinst.ini     driver "PeopleSoft Stand-in"
#   DIR/odbc.ini         one DSN, "PeopleSoft"
# Then run programs with
#   ODBCSYSINI=DIR ODBCINI=DIR/odbc.ini LANG=C.UTF-8 LC_ALL=C.UTF-8
# Needs the Debian packages gcc, unixodbc, unixodbc-dev, libsqliteodbc, sqlite3.
set -euo pipefail

die() { echo "peoplesoft stand-in setup: $*" >&2; exit 1; }

[ $# -eq 1 ] && [ -n "$1" ] || die "usage: bash setup.sh DIR"
here=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
mkdir -p "$1"
dir=$(cd "$1" && pwd)

for tool in gcc sqlite3; do
    command -v "$tool" >/dev/null || die "$tool not found (apt-get install gcc sqlite3 unixodbc unixodbc-dev libsqliteodbc)"
done
[ -f /usr/include/sql.h ] || die "sql.h not found (apt-get install unixodbc-dev)"

# The SQLite ODBC driver, wherever this machine's arch puts it.
driver=""
for ma in "$(gcc -print-multiarch 2>/dev/null || true)" \
          "$(dpkg-architecture -qDEB_HOST_MULTIARCH 2>/dev/null || true)"; do
    if [ -n "$ma" ] && [ -e "/usr/lib/$ma/odbc/libsqlite3odbc.so" ]; then
        driver="/usr/lib/$ma/odbc/libsqlite3odbc.so"; break
    fi
done
if [ -z "$driver" ]; then
    for f in /usr/lib/*/odbc/libsqlite3odbc.so /usr/lib/odbc/libsqlite3odbc.so /usr/lib64/libsqlite3odbc.so; do
        [ -e "$f" ] && { driver=$f; break; }
    done
fi
[ -n "$driver" ] || die "SQLite ODBC driver not found (apt-get install libsqliteodbc)"
driver=$(readlink -f "$driver")
driverdir=$(dirname "$driver")

# The shim: built aside, then moved in place, so a process that has the old
# one loaded keeps a valid file.
gcc -shared -fPIC -O2 -Wall -Wextra -fvisibility=hidden \
    -DPS_DRIVER_PATH="\"$driver\"" \
    -o "$dir/libpsstandin.so.tmp" "$here/shim.c" \
    -Wl,--no-as-needed "$driver" -Wl,-rpath,"$driverdir" -Wl,--as-needed -ldl
mv -f "$dir/libpsstandin.so.tmp" "$dir/libpsstandin.so"

# The database, fresh each run.
rm -f "$dir/peoplesoft.db.tmp"
cat "$here/schema.sql" "$here/data.sql" | sqlite3 -batch -bail "$dir/peoplesoft.db.tmp" >/dev/null
mv -f "$dir/peoplesoft.db.tmp" "$dir/peoplesoft.db"
rm -f "$dir/peoplesoft.db-journal" "$dir/peoplesoft.db-wal" "$dir/peoplesoft.db-shm"

cat > "$dir/odbcinst.ini" <<EOF
[PeopleSoft Stand-in]
Description = Stand-in for PeopleSoft's SQL Server: T-SQL rewriting shim in front of SQLite
Driver = $dir/libpsstandin.so
UsageCount = 1
EOF

cat > "$dir/odbc.ini" <<EOF
[PeopleSoft]
Description = PeopleSoft stand-in (SQLite)
Driver = PeopleSoft Stand-in
Database = $dir/peoplesoft.db
Timeout = 10000
NoCreat = 1
EOF
