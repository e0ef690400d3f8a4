#!/usr/bin/env bash
# Builds the whole suite and runs every test assembly under Mono, with the stand-in servers the tests need.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# One virtual display for every test run.
[ -n "${DISPLAY:-}" ] || exec xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" "$0" "$@"

dotnet build Suite.slnx -c Release -nologo -v minimal || { echo "0 passed, 1 failed"; exit 1; }

# Stand-ins the tests need, on this machine, with fresh data each run.
rm -rf .data && mkdir -p .data
pids=()
trap 'kill "${pids[@]}" 2>/dev/null' EXIT
start() { dotnet "stubs/$1/bin/Release/$1.dll" "${@:2}" > ".data/$1.log" 2>&1 & pids+=($!); }
wait_port() { for _ in $(seq 1 100); do (echo > "/dev/tcp/127.0.0.1/$1") 2>/dev/null && return 0; sleep 0.2; done; echo "stand-in on port $1 did not start"; }
# Ports may be moved (SQL_PORT, SATTY_PORT, PDF2JSON_PORT) so that two checkouts can test side by side.
sql=${SQL_PORT:-1433}; satty=${SATTY_PORT:-5080}; pdf=${PDF2JSON_PORT:-5090}
start SqlServer --port $sql --data .data/sql --script stubs/a3ERPActiveX/a3erp.sql
start SattyApi --port $satty --data .data/satty-api.json
start Pdf2JsonApi --port $pdf --data .data/pdf2json-api.json
wait_port $sql; wait_port $satty; wait_port $pdf
export SQLSERVER_TEST_ADDRESS="127.0.0.1,$sql" SATTY_API_URL="http://127.0.0.1:$satty" PDF2JSON_API_URL="http://127.0.0.1:$pdf"

packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48"

passed=0; failed=0; status=0
for proj in $(grep -o 'tests/[^"]*Tests\.[a-z]*proj' Suite.slnx); do
  dir=$(dirname "$proj"); dll="$dir/bin/Release/$(basename "${proj%.*}").dll"
  # The runner beside the tests, in the tests' own domain: no domain unload to hang on when the tests end.
  cp "$runner"/xunit.* "$dir/bin/Release/"
  out=$(timeout 900 mono "$dir/bin/Release/xunit.console.exe" "$dll" -noshadow -noappdomain 2>&1); rc=$?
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
