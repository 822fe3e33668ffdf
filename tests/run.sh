#!/usr/bin/env bash
# Builds the whole solution and runs every test class of each test project under Mono and Xvfb.
# usage (from the repository root): bash tests/run.sh
set -euo pipefail
cd "$(dirname "$0")/.."
# One X server (Xvfb) for the whole run: xvfb-run started anew for each class raced for its display.
if [ -z "${TESTS_UNDER_XVFB:-}" ]; then TESTS_UNDER_XVFB=1 exec xvfb-run -a bash tests/run.sh "$@"; fi
dotnet build WelsaVel.sln -nodeReuse:false -p:UseSharedCompilation=false -v:q -nologo
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
export MONO_IOMAP=all
passed=0; failed=0; status=0

# Runs one class; sets total, fails, skipped, and outcome (done, crashed or broken).
# Mono sometimes aborts in libgdiplus (its heap found corrupt: a font freed twice, or fonts freed on the finalizer
# thread while the window thread draws), most often while it unloads the test domain, and then hangs in its crash
# reporter. The runner gets 60 s after its "Finished:" line, or 5 s after a native crash report, before it is killed;
# it hangs when it prints nothing for 5 minutes (each test prints a line as it starts and as it ends): a class's whole
# run, 120 s for JobsTransactionTests here, took more than 5 minutes on a slower CI machine.
run_class() {
  local log; log=$(mktemp)
  setsid mono "$runner" "$1" -noshadow -verbose -class "$2" > "$log" 2>&1 &
  local pid=$! waited=0 size=0 idle=0
  while kill -0 "$pid" 2>/dev/null; do
    if grep -q "^  Finished: " "$log"; then waited=$((waited + 1)); [ "$waited" -le 60 ] || kill -9 -- -"$pid" 2>/dev/null || true
    elif grep -q "Native Crash Reporting" "$log"; then waited=$((waited + 12)); [ "$waited" -le 60 ] || kill -9 -- -"$pid" 2>/dev/null || true; fi
    if [ "$(stat -c %s "$log")" -ne "$size" ]; then size=$(stat -c %s "$log"); idle=0
    else idle=$((idle + 1)); [ "$idle" -le 300 ] || kill -9 -- -"$pid" 2>/dev/null || true; fi
    sleep 1
  done
  wait "$pid" || true
  # The stand-ins a test started (the message gateway holds fixed ports) go with the class, also when Mono aborted.
  kill -9 -- -"$pid" 2>/dev/null || true
  grep -v -E "\[(STARTING|FINISHED)\]" "$log" || true
  local sum; sum=$(grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" "$log" | tail -n 1 || true)
  outcome=done
  if [ -n "$sum" ]; then
    read -r total errors fails skipped < <(echo "$sum" | sed -E 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/\1 \2 \3 \4/')
    fails=$((fails + errors))
  elif grep -q "^  Finished: " "$log"; then
    # Every test of the class ran: its results are the verbose lines.
    total=$(grep -c "\[FINISHED\]" "$log" || true); fails=$(grep -c "\[FAIL\]" "$log" || true); skipped=$(grep -c "\[SKIP\]" "$log" || true)
    echo "(the runner ended without its summary after the class had run: $total run, $fails failed)"
  elif grep -q "Native Crash Reporting" "$log"; then
    outcome=crashed
  else
    outcome=broken
  fi
  rm -f "$log"
}

for proj in tests/*.Tests; do
  name=$(basename "$proj")
  dll="$proj/bin/Debug/net48/$name.dll"
  for class in $(grep -l "<Fact>" "$proj"/*.vb | xargs grep -ho "^Public Class [A-Za-z0-9_]*" | awk '{print $3}' | sort -u); do
    # A class that did not finish (Mono aborted in libgdiplus, or its runner printed nothing for 5 minutes) runs once more.
    for try in 1 2; do
      run_class "$dll" "$name.$class"
      [ "$outcome" != done ] || break
      echo "($class did not finish ($outcome): run again)"
    done
    if [ "$outcome" = done ]; then
      passed=$((passed + total - fails - skipped)); failed=$((failed + fails))
    else
      echo "($class did not finish)"; status=1
    fi
  done
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && exit $status || exit 1
