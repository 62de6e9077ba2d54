#!/usr/bin/env bash
# The stand-in for the league web site that can't be had: stops the site and MariaDB that start.sh started, by their pids.
D="${LEAGUESITE_DATA:-$HOME/.leaguesite}"
for name in site mariadbd; do
  f="$D/$name.pid"
  if [ -f "$f" ] && kill -0 "$(cat "$f")" 2>/dev/null; then
    pid="$(cat "$f")"; kill "$pid"
    for i in $(seq 1 120); do kill -0 "$pid" 2>/dev/null || break; sleep 0.25; done
    kill -0 "$pid" 2>/dev/null && kill -9 "$pid"
    echo "stopped $name ($pid)"
  fi
  rm -f "$f"
done
