#!/bin/sh
# Stand-in for a MYOB company file: builds an SQLite file from myob_schema.sql and sample_data.sql,
# to be opened through the stand-in ODBC driver (ODBCSYSINI=<this folder>).
# Usage: make_company_file.sh <output .myo path>
set -e
[ -n "$1" ] || { echo "usage: $0 <output .myo path>" >&2; exit 2; }
here=$(cd "$(dirname "$0")" && pwd)
rm -f "$1"
cat "$here/myob_schema.sql" "$here/sample_data.sql" | sqlite3 -bail "$1"
