#!/usr/bin/env bash
# The stand-in for the league web site that can't be had: starts MariaDB (no systemd) and the site, both idempotently.
# Usage: start.sh [--fresh]   --fresh stops the site, drops the league, catalogue and leagues-list databases and wipes
# the Datafiles and outbox folders, so everything starts again from the SQL files.
# Settings (env): LEAGUESITE_DATA (default ~/.leaguesite), LEAGUESITE_PORT (8080), LEAGUESITE_DBPORT (3306),
# LEAGUESITE_DBUSER (league), LEAGUESITE_DBPASSWORD (leaguepw).
set -euo pipefail
HERE="$(cd "$(dirname "$0")" && pwd)"
export LEAGUESITE_DATA="${LEAGUESITE_DATA:-$HOME/.leaguesite}"
D="$LEAGUESITE_DATA"; SOCK="$D/mysqld.sock"
PORT="${LEAGUESITE_PORT:-8080}"; DBPORT="${LEAGUESITE_DBPORT:-3306}"
DBUSER="${LEAGUESITE_DBUSER:-league}"; DBPW="${LEAGUESITE_DBPASSWORD:-leaguepw}"
EXE="$HERE/bin/Release/net48/LeagueSite.exe"
mkdir -p "$D"
alive() { [ -f "$1" ] && kill -0 "$(cat "$1")" 2>/dev/null; }
sql() { mariadb --socket="$SOCK" -uroot -N -B "$@"; }

# MariaDB: runs as mysql when that user can reach the data folder's parent (not so under a 700 /root), else as root.
if ! mariadb-admin --socket="$SOCK" -uroot ping >/dev/null 2>&1; then
  U=mysql; runuser -u mysql -- test -x "$(dirname "$D")" 2>/dev/null || U=root
  [ "$U" = mysql ] && chown -R mysql:mysql "$D"
  if [ ! -d "$D/data/mysql" ]; then
    mariadb-install-db --user="$U" --datadir="$D/data" --skip-test-db >"$D/install.log" 2>&1 || { cat "$D/install.log"; exit 1; }
  fi
  nohup mariadbd --no-defaults --user="$U" --datadir="$D/data" --socket="$SOCK" --bind-address=127.0.0.1 --port="$DBPORT" \
    --skip-name-resolve --log-error="$D/error.log" >/dev/null 2>&1 &
  echo $! > "$D/mariadbd.pid"
  for i in $(seq 1 60); do mariadb-admin --socket="$SOCK" -uroot ping >/dev/null 2>&1 && break; sleep 0.5; done
  mariadb-admin --socket="$SOCK" -uroot ping >/dev/null || { echo "MariaDB did not start; see $D/error.log"; tail -20 "$D/error.log"; exit 1; }
fi
sql -e "CREATE USER IF NOT EXISTS '$DBUSER'@'%' IDENTIFIED BY '$DBPW'; GRANT ALL PRIVILEGES ON *.* TO '$DBUSER'@'%'; FLUSH PRIVILEGES;"

if [ "${1:-}" = "--fresh" ]; then
  if alive "$D/site.pid"; then kill "$(cat "$D/site.pid")"; while alive "$D/site.pid"; do sleep 0.2; done; fi
  for db in $(sql -e "SELECT schema_name FROM information_schema.schemata WHERE schema_name LIKE 'league\_%' OR schema_name IN ('catalogue','leaguesite')"); do
    sql -e "DROP DATABASE \`$db\`"
  done
  rm -rf "$D/sites" "$D/outbox"
fi

# The site: build when its exe is missing or older than its sources, then (re)start it with mono.
if [ ! -f "$EXE" ] || [ -n "$(find "$HERE" -maxdepth 1 \( -name '*.vb' -o -name '*.sql' -o -name '*.vbproj' \) -newer "$EXE")" ]; then
  # The restore reaches NuGet directly: an http_proxy pointing at this site is not up yet.
  (cd "$HERE" && env -u http_proxy dotnet build -c Release -nologo -v q >"$D/build.log" 2>&1) || { tail -30 "$D/build.log"; exit 1; }
  touch "$EXE"
  if alive "$D/site.pid"; then kill "$(cat "$D/site.pid")"; while alive "$D/site.pid"; do sleep 0.2; done; fi
fi
if ! alive "$D/site.pid"; then
  nohup mono "$EXE" >>"$D/site.log" 2>&1 &
  echo $! > "$D/site.pid"
fi
for i in $(seq 1 120); do
  curl -s -o /dev/null -x "http://127.0.0.1:$PORT" "http://www.leaguehost.example/" && break
  alive "$D/site.pid" || { echo "The site stopped; see $D/site.log"; tail -20 "$D/site.log"; exit 1; }
  sleep 0.5
done
curl -s -o /dev/null -x "http://127.0.0.1:$PORT" "http://www.leaguehost.example/" || { echo "The site does not answer; see $D/site.log"; exit 1; }
echo "League site stand-in: http_proxy=http://127.0.0.1:$PORT, sites http://www.leaguehost.example/sites/<league>"
echo "  Demo League access code: DEMO-2026 (Twilight League: TWI-2026)"
echo "  Datafiles: $D/sites/<league>/Datafiles/   outbox: $D/outbox/   log: $D/site.log"
