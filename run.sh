#!/usr/bin/env bash
# ./run.sh start : starts the program against MariaDB (database modicbinsmry with its user, made when missing)
# ./run.sh test  : starts MariaDB, Xvfb and openbox, prepares the test database, builds and runs the tests
# Both install what is missing from Debian's packages first; run them as root.
set -eu
cd "$(dirname "$0")"
if ! command -v mono >/dev/null || ! command -v mysqld >/dev/null || ! command -v Xvfb >/dev/null || ! command -v openbox >/dev/null; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete mariadb-server xvfb openbox
fi
mysqladmin ping >/dev/null 2>&1 || service mariadb start
database() {
  mysql -e "create database if not exists $1; create user if not exists 'modic'@'localhost' identified by 'modic'; grant all on $1.* to 'modic'@'localhost';"
  mysql "$1" < src/schema.sql
}
case "${1:-}" in
  start)
    database modicbinsmry
    dotnet build src/MODICBINSMRY.vbproj
    exec mono src/bin/Debug/net48/MODICBINSMRY.exe ;;
  test)
    database modicbinsmry_test
    mysql modicbinsmry_test < tests/testdata.sql
    Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & xvfb=$!
    sleep 2
    DISPLAY=:99 openbox >/dev/null 2>&1 & wm=$!
    trap 'kill $wm $xvfb' EXIT
    sleep 1
    DISPLAY=:99 dotnet test tests/MODICBINSMRY.Tests.vbproj ;;
  *)
    echo "usage: ./run.sh start|test" >&2; exit 2 ;;
esac
