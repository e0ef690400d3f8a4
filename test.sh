#!/usr/bin/env bash
# Builds the whole suite and runs every test assembly under Mono, with the stand-in servers the tests need.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all

dotnet build Suite.slnx -c Release -nologo -v minimal || { echo "0 passed, 1 failed"; exit 1; }

packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"

passed=0; failed=0; status=0
for dll in tests/*/bin/Release/*.Tests.dll; do
  out=$(xvfb-run -a mono "$runner" "$dll" -noshadow 2>&1); rc=$?
  echo "$out"
  line=$(echo "$out" | grep -E "Total: [0-9]+" | tail -1)
  if [ -z "$line" ]; then failed=$((failed + 1)); status=1; continue; fi
  total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  errs=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  fails=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  skips=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + total - fails - skips - errs)); failed=$((failed + fails + errs))
  [ "$rc" -ne 0 ] && status=1
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] || status=1
exit $status
