#!/usr/bin/env bash
# bash run.sh test   installs what is missing, starts a private MariaDB on loopback, loads the schema,
#                    builds and runs the tests under Xvfb.
# bash run.sh start  the same set-up, then shows the example's screen on $DISPLAY.
set -euo pipefail
cd "$(dirname "$0")"
DB=/tmp/hmlocations-db
PORT=3307
export MONO_IOMAP=all
export HM_CONN="server=127.0.0.1;port=$PORT;database=hmdata;uid=hm;pwd=hm;SslMode=None"
export HM_TEST_CONN="${HM_CONN/hmdata/hmtest}"

need=""
command -v mono >/dev/null || need="$need mono-devel libmono-system-windows-forms4.0-cil"
command -v xvfb-run >/dev/null || need="$need xvfb xauth"
command -v mariadbd >/dev/null || need="$need mariadb-server"
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi

sql() { mariadb --no-defaults --socket=$DB/sock "$@"; }
if ! sql -e "select 1" >/dev/null 2>&1; then
  mkdir -p $DB
  [ -d $DB/data/mysql ] || mariadb-install-db --no-defaults --datadir=$DB/data --user=root >$DB/log 2>&1
  mariadbd --no-defaults --datadir=$DB/data --socket=$DB/sock --port=$PORT --bind-address=127.0.0.1 \
    --user=root --pid-file=$DB/pid >>$DB/log 2>&1 &
  for i in $(seq 60); do sql -e "select 1" >/dev/null 2>&1 && break; sleep 1; done
fi
for d in hmdata hmtest; do
  sql -e "create database if not exists $d; create user if not exists hm@'127.0.0.1' identified by 'hm';
          grant all on $d.* to hm@'127.0.0.1';"
  sql $d < src/hmlocations.sql
done

case "${1:-}" in
  test) xvfb-run -a dotnet test tests ;;
  start) dotnet build example -v q -o example/bin/run && mono example/bin/run/HMLocationsExample.exe "$HM_CONN" ;;
  *) echo "usage: bash run.sh test|start"; exit 2 ;;
esac
