#!/bin/sh
# Makes the two database files the program opens (SQLite files standing for its Access files) where they are
# not there yet; existing files, with what the program saved in them, are kept:
#   <dir>/InFoDat.mdb         data store: src/Data/InFoDat.sql + InFoDat-sample.sql
#   <dir>/InFoDatUsers.bofrp  user file:  src/Data/InFoDatUsers.sql + InFoDatUsers-sample.sql
# Usage: make-data.sh <dir>
set -e
[ $# -eq 1 ] || { echo "usage: $0 <dir>" >&2; exit 2; }
here=$(cd "$(dirname "$0")" && pwd)
schema="$here/../../src/Data"
mkdir -p "$1"
make() {
  [ ! -e "$1" ] || return 0
  rm -f "$1.tmp"
  cat "$2" "$3" | sqlite3 -bail "$1.tmp"
  mv "$1.tmp" "$1"
}
make "$1/InFoDat.mdb" "$schema/InFoDat.sql" "$here/InFoDat-sample.sql"
make "$1/InFoDatUsers.bofrp" "$schema/InFoDatUsers.sql" "$here/InFoDatUsers-sample.sql"
