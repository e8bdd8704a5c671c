#!/bin/sh
# Starts データ構造参照 from prgbin/ through the ODBC stand-ins of stubs/odbc (see README).
# Where there is no display, run it as: xvfb-run -a ./start.sh
set -e
cd "$(dirname "$0")"
for built in prgbin/dbtool.exe stubs/odbc/bin/OdbcStandin.exe stubs/odbc/bin/libsqlite_standin.so; do
    [ -f "$built" ] || { dotnet build backend.slnx; break; }
done
[ -f prgbin/sample.db ] || sqlite3 prgbin/sample.db < stubs/odbc/sample.sql
export ODBCSYSINI="$PWD/stubs/odbc"
export LD_LIBRARY_PATH="$PWD/stubs/odbc/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export MONO_IOMAP=all
cd prgbin
exec mono ../stubs/odbc/bin/OdbcStandin.exe dbtool.exe "$@"
