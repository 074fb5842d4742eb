#!/usr/bin/env bash
# bash run.sh test  : install what is missing, start MariaDB, build, run the tests
# bash run.sh start : the same set-up, then the schema and sample data into database wmsinw
#                     (once), and the Stock Inward screen opened from the menu stand-in
# bash run.sh start <branch> <number> opens that linked note.
set -e
cd "$(dirname "$0")"
SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
need=""
for p in mono-complete xvfb xauth xdotool mariadb-server; do dpkg -s $p >/dev/null 2>&1 || need="$need $p"; done
if [ -n "$need" ]; then
  $SUDO apt-get update -q && $SUDO env DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need
fi
D=${WMS_DB_DIR:-/tmp/wmsinw-mariadb}
SQL="mariadb -S $D/mysqld.sock -u root"
if ! $SQL -e "select 1" >/dev/null 2>&1; then
  [ -d "$D/mysql" ] || mariadb-install-db --user="$(id -un)" --datadir="$D" --auth-root-authentication-method=normal >/dev/null
  setsid mariadbd --no-defaults --user="$(id -un)" --datadir="$D" --socket="$D/mysqld.sock" --pid-file="$D/mysqld.pid" \
    --port=3306 --bind-address=127.0.0.1 --log-error="$D/error.log" >/dev/null 2>&1 < /dev/null &
  for i in $(seq 60); do $SQL -e "select 1" >/dev/null 2>&1 && break; sleep 1; done
fi
$SQL -e "create user if not exists 'wms'@'127.0.0.1' identified by 'wms'; grant all on *.* to 'wms'@'127.0.0.1'"
export MONO_IOMAP=all
case "$1" in
  test)
    xvfb-run -a dotnet test tests/WMSINWUPDTIXVOTIA.Tests/WMSINWUPDTIXVOTIA.Tests.vbproj ;;
  start)
    if ! $SQL -e "use wmsinw" 2>/dev/null; then
      $SQL -e "create database wmsinw"
      cat db/schema.sql db/sample.sql | $SQL wmsinw
    fi
    dotnet build -v q stubs/menu/menu.vbproj
    shift
    if [ -n "$DISPLAY" ]; then mono stubs/menu/bin/Debug/net48/menu.exe "$@"
    else xvfb-run -a mono stubs/menu/bin/Debug/net48/menu.exe "$@"; fi ;;
  *) echo "usage: bash run.sh test|start [branch number]"; exit 2 ;;
esac
