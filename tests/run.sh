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
  out=$(timeout 1200 xvfb-run -a mono "$runner" "$dll" -noshadow 2>&1) || status=1
  echo "$out"
  sum=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" | tail -n 1)
  [ -n "$sum" ] || { status=1; continue; }
  read -r total errors fails skipped < <(echo "$sum" | sed -E 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/\1 \2 \3 \4/')
  passed=$((passed + total - fails - skipped)); failed=$((failed + fails + errors))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && exit $status || exit 1
