#!/bin/bash
# Builds GarraRo and starts it against the league web site stand-in (stubs/LeagueSite);
# "bash run.sh test" runs every test class on a fresh stand-in and prints "N passed, N failed";
# "bash run.sh test OPTIONS" runs once with those dotnet test options (e.g. --filter).
set -o pipefail
cd "$(dirname "$0")"
dotnet build src -nologo -v q || exit 1
[ "$1" = test ] && { dotnet build tests -nologo -v q || exit 1; }
export http_proxy=http://127.0.0.1:${LEAGUESITE_PORT:-8080} MONO_IOMAP=all
# -noreset: Xvfb otherwise resets when its only client leaves, and Mono opens and closes one display
# connection before its main one, which the reset then drops ("Could not open display").
display() { if [ -z "$DISPLAY" ]; then xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" "$@"; else "$@"; fi; }
if [ "$1" = test ]; then
  log=$(mktemp); rc=0
  testrun() {
    out=$(bash stubs/LeagueSite/start.sh --fresh) || { echo "$out"; exit 1; }
    XDG_DATA_HOME=$(mktemp -d) display dotnet test tests --no-build --logger "console;verbosity=normal" \
      --blame-hang-timeout 5m --blame-hang-dump-type none "$@" 2>&1 | tee -a "$log"
    [ ${PIPESTATUS[0]} -eq 0 ] || rc=1
  }
  if [ $# -gt 1 ]; then testrun "${@:2}"; else
    # Each class starts from new league databases, as its jobs would on a league of its own.
    for c in $(grep -l "<Fact>" tests/*.vb | xargs sed -nE 's/^Public Class (\w+).*/\1/p'); do
      testrun --filter "FullyQualifiedName~GarraRo.Tests.$c."
    done
  fi
  bash stubs/LeagueSite/stop.sh
  p=$(grep -cE '^\s+Passed ' "$log"); f=$(grep -cE '^\s+Failed ' "$log")
  echo "$p passed, $f failed"
  [ "$p" -gt 0 ] && ! grep -q "Test Run Aborted" "$log" || rc=1
  exit $rc
fi
bash stubs/LeagueSite/start.sh || exit 1
display mono src/bin/Debug/net48/GarraRo.exe
bash stubs/LeagueSite/stop.sh
