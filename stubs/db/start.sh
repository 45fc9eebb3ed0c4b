#!/usr/bin/env bash
# Stand-in for the host application's database server: creates a PostgreSQL cluster in a folder of its own,
# starts it on 127.0.0.1 port 59626 (the program's default), loads hostdb.sql as the role scmain into the
# database scmain, and writes the connection file connect2.txt into the program's folder, its passwords
# encrypted as TripleDes.EncryptString does. Does nothing to a server that already runs; a folder whose
# server no longer answers (its lock files may name a process that is now another) is started afresh.
# Usage: start.sh [program folder]   (default: src/bin)
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
appdir=${1:-$here/../../src/bin}
pgbin=${PGBIN:-/usr/lib/postgresql/15/bin}
data=${HOSTDB_DATA:-/tmp/exec_kanri_bat_2017-hostdb}
port=59626
password=${HOSTDB_PASSWORD:-scmain-stand-in}

as_postgres() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }

if ! "$pgbin/pg_isready" -q -h 127.0.0.1 -p $port; then
  rm -rf "$data"
  mkdir -p "$data"
  [ "$(id -u)" = 0 ] && chown postgres "$data"
  as_postgres "$pgbin/initdb" -D "$data" -U postgres -E UTF8 --locale=C --auth-local=trust --auth-host=scram-sha-256 > /dev/null
  as_postgres "$pgbin/pg_ctl" -D "$data" -l "$data/server.log" -w -s \
    -o "-p $port -k $data -c listen_addresses=127.0.0.1" start
  as_postgres psql -q -h "$data" -p $port -U postgres -c "CREATE ROLE scmain LOGIN PASSWORD '$password'" -c "CREATE DATABASE scmain OWNER scmain"
  as_postgres psql -q -h "$data" -p $port -U scmain -d scmain -v ON_ERROR_STOP=1 -f "$here/hostdb.sql"
fi

# connect2.txt: the connection string, then user|password|database|host|port, as MyDataBaseManager.MyOpen reads them.
encrypted=$(printf %s "$password" | openssl enc -des-ede3-cbc -K 0102030405060708090a0b0c0d0e0f101112131415161718 -iv 0102030405060708 | xxd -p -u | tr -d '\n')
mkdir -p "$appdir"
printf 'Server=127.0.0.1;Port=%s;Database=scmain;Encoding=UTF-8;User Id=scmain;Password=%s;\r\nscmain|%s|scmain|127.0.0.1|%s\r\n' \
  $port "$encrypted" "$encrypted" $port > "$appdir/connect2.txt"
