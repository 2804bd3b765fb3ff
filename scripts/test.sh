#!/usr/bin/env bash
# Builds src/, stubs/ and tests/, and runs the tests under Mono; ends with "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
bash scripts/setup.sh
. scripts/display.sh
log=$(mktemp)
build_rc=0
for stub in stubs/*/*.vbproj; do
    dotnet build "$stub" -v q -nologo || build_rc=1
done
dotnet test tests/DORVETO.Tests.vbproj 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
[ -n "${XVFB_PID:-}" ] && kill "$XVFB_PID" 2>/dev/null
summary=$(grep -E "^(Passed|Failed)! " "$log" | tail -n 1)
passed=$(echo "$summary" | sed -n 's/.*Passed: *\([0-9]*\).*/\1/p')
failed=$(echo "$summary" | sed -n 's/.*Failed: *\([0-9]*\),.*/\1/p')
if [ -z "$summary" ]; then passed=0; failed=1; fi
echo "${passed:-0} passed, ${failed:-0} failed"
[ "$rc" -eq 0 ] && [ "$build_rc" -eq 0 ] && [ "${failed:-1}" -eq 0 ]
