#!/usr/bin/env bash
# Brings up what the documents module needs on this machine (Debian packages, MariaDB with the
# schema, the FTP host stand-in, Xvfb when there is no DISPLAY), then runs the tests or starts it.
# Usage: ./run.sh test | ./run.sh start [branch document-number]
set -eu
cd "$(dirname "$0")"
state=/tmp/dmdocs
sock=$state/mysql.sock
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v Xvfb >/dev/null || need="$need xvfb"
command -v mariadbd >/dev/null || need="$need mariadb-server"
/usr/bin/python3 -c 'import pyftpdlib' 2>/dev/null || need="$need python3-pyftpdlib"
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
mkdir -p $state
pids=""
trap 'kill $pids 2>/dev/null || true' EXIT
sql() { mariadb --socket=$sock -uroot "$@"; }
if ! sql -e 'select 1' >/dev/null 2>&1; then
  [ -d $state/db/mysql ] || mariadb-install-db --user=root --datadir=$state/db >/dev/null
  mariadbd --user=root --datadir=$state/db --socket=$sock --port=3307 --bind-address=127.0.0.1 >$state/mariadb.log 2>&1 &
  pids="$pids $!"
  for i in $(seq 60); do sql -e 'select 1' >/dev/null 2>&1 && break; sleep 1; done
fi
for db in dmdocs dmdocs_test; do
  sql -e "create database if not exists $db; create user if not exists dmdocs@'127.0.0.1' identified by 'dmdocs'; grant all on $db.* to dmdocs@'127.0.0.1'"
  sql $db < db/schema.sql
done
sql dmdocs -e "insert ignore into ADBranches values (1, 'HEAD OFFICE')"
if ! (exec 3<>/dev/tcp/127.0.0.1/2121) 2>/dev/null; then
  /usr/bin/python3 stubs/ftphost.py $state/ftp 2121 dmdocs dmdocs >$state/ftp.log 2>&1 &
  pids="$pids $!"
fi
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 >$state/xvfb.log 2>&1 &
  pids="$pids $!"
  export DISPLAY=:99
fi
export MONO_IOMAP=all
if [ "${1:-start}" = test ]; then
  dotnet test tests
else
  dotnet build start -c Release -v q -nologo
  mono start/bin/Release/net48/DMStart.exe "${@:2}"
fi
