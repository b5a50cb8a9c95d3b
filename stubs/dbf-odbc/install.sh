#!/bin/sh
# Builds dbfodbc.c (its top says what it is) into /usr/local/lib/odbc/libdbfodbc.so and registers
# that library in /etc/odbcinst.ini under both names that the program's connection strings give,
# {Microsoft Visual FoxPro Driver} and {Microsoft dBase Driver (*.dbf)}. Run as root, after
# libsqliteodbc, libsqlite3-dev, unixodbc-dev, gcc and libc6-dev are installed; running it again
# rebuilds the library and leaves the registrations as they are.
set -e
SRC=$(dirname "$0")/dbfodbc.c
INI=${ODBCSYSINI:-/etc}/odbcinst.ini
DRIVER=$(dpkg -L libsqliteodbc | grep 'libsqlite3odbc\.so$' | head -1)
DIR=$(dirname "$DRIVER")
OUT=/usr/local/lib/odbc/libdbfodbc.so
mkdir -p "$(dirname "$OUT")"
gcc -shared -fPIC -O2 -o "$OUT" "$SRC" -Wl,--no-as-needed -L"$DIR" -l:libsqlite3odbc.so -Wl,-rpath,"$DIR" -lsqlite3
for NAME in 'Microsoft Visual FoxPro Driver' 'Microsoft dBase Driver (*.dbf)'; do
  grep -qF "[$NAME]" "$INI" 2>/dev/null ||
    printf '\n[%s]\nDescription=DBF folders through the SQLite ODBC driver (stubs/dbf-odbc)\nDriver=%s\nThreading=0\n' "$NAME" "$OUT" >> "$INI"
done
