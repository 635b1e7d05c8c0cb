#!/bin/bash
# Builds the host program's databases from the .sql texts of data/ into the folder given (same relative paths):
# each <path>.sql becomes <path>.mdb, a SQLite file that the Jet stand-in stubs/OleDb opens.
# Usage: bash data/build.sh <target folder>
set -e
[ -n "$1" ] || { echo "usage: $0 <target folder>" >&2; exit 1; }
src="$(cd "$(dirname "$0")" && pwd)"
mkdir -p "$1"
dst="$(cd "$1" && pwd)"
cd "$src"
find . -name '*.sql' | sort | while read -r f; do
  out="$dst/${f%.sql}.mdb"
  mkdir -p "$(dirname "$out")"
  rm -f "$out"
  sqlite3 -bail "$out" < "$f"
  echo "$dst/${f#./}" | sed "s/\.sql$/.mdb/"
done
# Pictures (e.g. CauKien/Img) are copied as they are.
find . -name '*.png' | while read -r f; do mkdir -p "$dst/$(dirname "$f")"; cp "$f" "$dst/$f"; done
# Workbooks (e.g. CauHinh/BDS.xlsx, CauHinh/TinhNcMay1134_2015.xls) are copied as they are.
find . -name '*.xlsx' -o -name '*.xls' | sort | while read -r f; do
  mkdir -p "$dst/$(dirname "$f")"
  cp "$f" "$dst/$f"
  echo "$dst/${f#./}"
done
# Text files (e.g. CauHinh/AutoUpdate.txt) are copied as they are.
find . -name '*.txt' | while read -r f; do mkdir -p "$dst/$(dirname "$f")"; cp "$f" "$dst/$f"; done
