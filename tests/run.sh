#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Xvfb with xunit's console.
set -u
cd "$(dirname "$0")/.."
dotnet build tests/PMT.Tests/PMT.Tests.vbproj -v q -nologo 2>&1 | grep -E " error |Warn|rror\(s\)" | sort -u
[ "${PIPESTATUS[0]}" -eq 0 ] || { echo "0 passed, 1 failed"; exit 1; }
if [ -z "${DISPLAY:-}" ]; then
  displayfile=$(mktemp)
  Xvfb -displayfd 3 -screen 0 1680x1050x24 3>"$displayfile" >/dev/null 2>&1 & xvfb=$!
  for _ in $(seq 50); do [ -s "$displayfile" ] && break; sleep 0.2; done
  export DISPLAY=:$(cat "$displayfile")
fi
export MONO_IOMAP=all
out=$(mktemp)
timeout 1200 mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe tests/PMT.Tests/bin/Debug/net48/PMT.Tests.dll -noshadow -parallel none "$@" 2>&1 | tee "$out"
[ -n "${xvfb:-}" ] && kill "$xvfb" 2>/dev/null
line=$(grep -E "Total: [0-9]+" "$out" | tail -1)
total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
failed=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
[ -n "$line" ] || { echo "0 passed, 1 failed"; exit 1; }
bad=$((failed + errors))
echo "$((total - failed - skipped)) passed, $bad failed"
[ "$bad" -eq 0 ]
