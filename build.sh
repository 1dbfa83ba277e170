#!/usr/bin/env bash
# Installs what a fresh machine lacks, builds the whole solution and runs every test project.
set -uo pipefail
cd "$(dirname "$0")"
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v xauth >/dev/null; then
  apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete xvfb xauth || exit 1
fi
dotnet build UKIE.sln -nologo -v q || exit 1
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
status=0
passed=0
failed=0
for tests in */tests/bin/Debug/net48/*Tests.dll; do
  out=$(MONO_IOMAP=all xvfb-run -a mono "$runner" "$tests" 2>&1) || status=1
  echo "$out"
  summary=$(echo "$out" | grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' | tail -1)
  [ -n "$summary" ] || { status=1; continue; }
  read -r total errors fails skipped <<<"$(echo "$summary" | tr -dc '0-9 ' | tr -s ' ')"
  passed=$((passed + total - errors - fails - skipped))
  failed=$((failed + errors + fails))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] || status=1
exit $status
