#!/bin/bash
# Builds GarraRo and starts it against the league web site stand-in (stubs/LeagueSite);
# "bash run.sh test [dotnet test options]" runs the tests instead and prints "N passed, N failed".
set -o pipefail
cd "$(dirname "$0")"
dotnet build src -nologo -v q || exit 1
[ "$1" = test ] && { dotnet build tests -nologo -v q || exit 1; }
export http_proxy=http://127.0.0.1:${LEAGUESITE_PORT:-8080} MONO_IOMAP=all
display() { if [ -z "$DISPLAY" ]; then xvfb-run -a -s "-screen 0 1280x1024x24" "$@"; else "$@"; fi; }
if [ "$1" = test ]; then
  bash stubs/LeagueSite/start.sh --fresh || exit 1
  log=$(mktemp)
  XDG_DATA_HOME=$(mktemp -d) display dotnet test tests --no-build --logger "console;verbosity=normal" --blame-hang-timeout 5m --blame-hang-dump-type none "${@:2}" 2>&1 | tee "$log"
  rc=${PIPESTATUS[0]}
  bash stubs/LeagueSite/stop.sh
  p=$(grep -cE '^\s+Passed ' "$log"); f=$(grep -cE '^\s+Failed ' "$log")
  echo "$p passed, $f failed"
  [ "$p" -gt 0 ] && ! grep -q "Test Run Aborted" "$log" || rc=1
  exit $rc
fi
bash stubs/LeagueSite/start.sh || exit 1
display mono src/bin/Debug/net48/GarraRo.exe
bash stubs/LeagueSite/stop.sh
