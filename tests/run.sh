#!/usr/bin/env bash
# Builds the whole solution and runs every test project under Mono and Xvfb.
# usage (from the repository root): bash tests/run.sh
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build WelsaVel.sln -nodeReuse:false -p:UseSharedCompilation=false -v:q -nologo
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
export MONO_IOMAP=all
passed=0; failed=0; status=0
for dll in tests/*.Tests/bin/Debug/net48/*.Tests.dll; do
  log=$(mktemp)
  setsid timeout 1200 xvfb-run -a mono "$runner" "$dll" -noshadow -verbose > "$log" 2>&1 &
  pid=$!
  # Mono may abort in libgdiplus (a font freed twice) while it unloads the test domain, after the
  # runner's "Finished:" line and before its summary, and then hang: it gets 60 s after that line.
  waited=0
  while kill -0 "$pid" 2>/dev/null; do
    if grep -q "^  Finished: " "$log"; then waited=$((waited + 1)); [ "$waited" -le 60 ] || kill -9 -- -"$pid" 2>/dev/null || true; fi
    sleep 1
  done
  wait "$pid" || true
  grep -v -E "\[(STARTING|FINISHED)\]" "$log"
  sum=$(grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" "$log" | tail -n 1 || true)
  if [ -n "$sum" ]; then
    read -r total errors fails skipped < <(echo "$sum" | sed -E 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/\1 \2 \3 \4/')
    passed=$((passed + total - fails - skipped)); failed=$((failed + fails + errors))
  elif grep -q "^  Finished: " "$log"; then
    # Every test ran: its results are the verbose lines.
    total=$(grep -c "\[FINISHED\]" "$log" || true); fails=$(grep -c "\[FAIL\]" "$log" || true); skipped=$(grep -c "\[SKIP\]" "$log" || true)
    echo "(the runner ended without its summary after all tests had run: $total run, $fails failed)"
    passed=$((passed + total - fails - skipped)); failed=$((failed + fails))
  else
    status=1
  fi
  rm -f "$log"
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && exit $status || exit 1
