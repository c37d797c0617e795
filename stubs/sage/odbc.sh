#!/bin/sh
# Stands in for the Sage accounts ODBC data source (Sage's own ODBC driver and company data):
# Debian's unixodbc with the SQLite ODBC driver (libsqliteodbc). Makes the database
# $VALDAVIA_SAGE_DB (/var/lib/valdavia/sage.db) from schema.sql beside this script when it is
# missing, and registers the system DSN $VALDAVIA_SAGE_DSN ("SageLine50") for it in /etc/odbc.ini.
# The program finds the DSN by a name holding "SAGE" under
# HKLM\SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources (written into Mono's registry by the start) and
# connects with "DSN=SageLine50;pwd=...;uid=..." (Settings > Accounts, or "Accounts DSN=" in the
# local info file). Idempotent; safe to run as root more than once.
# Usage: sh stubs/sage/odbc.sh         (check: isql -v SageLine50)
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
DSN=${VALDAVIA_SAGE_DSN:-SageLine50}
DB=${VALDAVIA_SAGE_DB:-/var/lib/valdavia/sage.db}

need=""
for p in unixodbc libsqliteodbc sqlite3; do
    dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need
fi

mkdir -p "$(dirname "$DB")"
# CREATE TABLE IF NOT EXISTS: an existing database keeps its rows.
sqlite3 "$DB" < "$HERE/schema.sql"

if ! odbcinst -q -s -l -n "$DSN" 2>/dev/null | grep -qx "Database=$DB"; then
    odbcinst -u -s -l -n "$DSN" >/dev/null 2>&1 || true
    printf '[%s]\nDescription=Sage accounts (SQLite stand-in)\nDriver=SQLite3\nDatabase=%s\n' "$DSN" "$DB" \
        | odbcinst -i -s -l -r >/dev/null
fi
exit 0
