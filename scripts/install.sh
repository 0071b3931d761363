#!/usr/bin/env bash
# Installs, from Debian's packages, what building, testing and starting the add-in need here:
# Mono (runtime, Windows Forms, WCF, ODBC), Xvfb for a display, unixODBC with the SQLite driver
# for the PeopleSoft stand-in (and gcc, sqlite3 to build it), and Liberation Sans for the forms' font.
set -euo pipefail
packages="mono-complete xvfb unixodbc unixodbc-dev libsqliteodbc sqlite3 gcc fonts-liberation"
missing=""
for p in $packages; do
  dpkg-query -W -f='${Status}' "$p" 2>/dev/null | grep -q "install ok installed" || missing="$missing $p"
done
if [ -n "$missing" ]; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get update -qq
  apt-get install -y -qq $missing >/dev/null
fi
command -v dotnet >/dev/null || { echo "the .NET SDK (dotnet) is needed to build" >&2; exit 1; }
