#!/bin/bash
# Stand-in for the SQL Server the program attaches its database to: starts PostgreSQL 15 and creates, when missing,
# role takuhai, database master (view dbo.sysdatabases) and takuhai_f (prelude.sql + takuhai_f.sql; another name as $1).
# Idempotent; run as root.
set -e
cd "$(dirname "$0")"
command -v pg_ctlcluster >/dev/null || { echo "setup.sh: PostgreSQL 15 is not installed" >&2; exit 1; }
pg_lsclusters -h | grep -q '^15 *main ' || pg_createcluster 15 main >/dev/null
pg_lsclusters -h | grep -q '^15 *main .*online' || pg_ctlcluster 15 main start
pg() { runuser -u postgres -- psql -X -q -v ON_ERROR_STOP=1 "$@"; }
pg -c "do \$\$ begin if not exists (select from pg_roles where rolname = 'takuhai') then create role takuhai; end if; end \$\$" \
   -c "alter role takuhai superuser login password 'takuhai'"
# mkdb NAME FILE...: creates the database and loads the files as takuhai in one transaction; drops it again if that fails
mkdb() {
  local db=$1; shift
  [ "$(pg -Atc "select 1 from pg_database where datname = '$db'")" = 1 ] && return 0
  pg -c "create database $db owner takuhai template template0 encoding 'UTF8' locale 'C.UTF-8'"
  cat "$@" | PGPASSWORD=takuhai PGOPTIONS="-c client_min_messages=warning" psql -X -q -v ON_ERROR_STOP=1 -1 -h localhost -U takuhai -d "$db" >/dev/null ||
    { pg -c "drop database $db"; echo "setup.sh: loading $db failed" >&2; return 1; }
}
mkdb master <(echo "create schema dbo; create view dbo.sysdatabases as select datname::varchar(128) as name from pg_database;")
mkdb "${1:-takuhai_f}" prelude.sql takuhai_f.sql
pg -c "alter database ${1:-takuhai_f} set datestyle = 'ISO, MDY'"
# the ODBC driver the program's connection strings name
if command -v odbcinst >/dev/null && ! odbcinst -q -d -n "PostgreSQL Unicode" >/dev/null 2>&1; then
  printf '[PostgreSQL Unicode]\nDescription=PostgreSQL ODBC driver (Unicode version)\nDriver=psqlodbcw.so\nSetup=libodbcpsqlS.so\n' |
    odbcinst -i -d -r >/dev/null
fi
