#!/bin/sh
# Builds maodbc-kr.c (its top says what it mends and why) into /usr/local/lib/odbc/libmaodbc-kr.so
# and registers that library in /etc/odbcinst.ini as {MySQL ODBC 3.51 Driver}, the driver that the
# program's connection strings name. Run as root, after odbc-mariadb, unixodbc, gcc and libc6-dev are
# installed; running it again rebuilds the library and leaves the registration as it is.
set -e
SRC=$(dirname "$0")/maodbc-kr.c
INI=${ODBCSYSINI:-/etc}/odbcinst.ini
DRIVER=$(dpkg -L odbc-mariadb | grep 'libmaodbc\.so$' | head -1)
DIR=$(dirname "$DRIVER")
OUT=/usr/local/lib/odbc/libmaodbc-kr.so
mkdir -p "$(dirname "$OUT")"
gcc -shared -fPIC -O2 -o "$OUT" "$SRC" -Wl,--no-as-needed -L"$DIR" -l:libmaodbc.so -Wl,-rpath,"$DIR"
if grep -q '^\[MySQL ODBC 3.51 Driver\]' "$INI" 2>/dev/null; then
  sed -i '/^\[MySQL ODBC 3.51 Driver\]/,/^\[/ s|^Driver *=.*|Driver='"$OUT"'|' "$INI"
else
  printf '\n[MySQL ODBC 3.51 Driver]\nDescription=MariaDB Connector/ODBC\nDriver=%s\nThreading=0\n' "$OUT" >> "$INI"
fi
