#!/bin/bash
# Sets up the Firebird server that AutoUpdate connects to: Debian's firebird3.0-server, real, with
# the SGC database made from schema.sql. Settings (environment):
#   FB_SYSDBA_PASSWORD  SYSDBA's password (masterkey by default, as most of the program sends)
#   FB_SGC_DATABASE     the SGC database file (/var/lib/firebird/3.0/data/sgc.fdb by default)
# The SCPI and SIP checks connect as FSCSCPI8 and FSCSIP with the program's own password strings:
# those users are made with exactly those strings.
set -e
here=$(cd "$(dirname "$0")" && pwd)
password=${FB_SYSDBA_PASSWORD:-masterkey}
database=${FB_SGC_DATABASE:-/var/lib/firebird/3.0/data/sgc.fdb}
if ! command -v isql-fb >/dev/null; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq firebird3.0-server >/dev/null
fi
if ! pgrep -x firebird >/dev/null; then
  /usr/sbin/firebird >/dev/null 2>&1 &
  for _ in $(seq 1 30); do (echo > /dev/tcp/127.0.0.1/3050) 2>/dev/null && break; sleep 1; done
fi
. /etc/firebird/3.0/SYSDBA.password
if [ "$ISC_PASSWORD" != "$password" ]; then
  gsec -user SYSDBA -password "$ISC_PASSWORD" -modify SYSDBA -pw "$password"
  sed -i "s/^ISC_PASSWORD=.*/ISC_PASSWORD=\"$password\"/" /etc/firebird/3.0/SYSDBA.password
fi
if [ ! -f "$database" ]; then
  mkdir -p "$(dirname "$database")"
  { echo "CREATE DATABASE 'localhost:$database' USER 'SYSDBA' PASSWORD '$password';"; cat "$here/schema.sql"; } \
    | isql-fb -q
fi
isql-fb -q -user SYSDBA -password "$password" "localhost:$database" <<'SQL'
CREATE OR ALTER USER FSCSCPI8 PASSWORD '<SENHA_SCPI>';
CREATE OR ALTER USER FSCSIP PASSWORD '<SENHA_SIP>';
COMMIT;
SQL
