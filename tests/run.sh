#!/usr/bin/env bash
# Runs the tests (build first: dotnet build BeldeRex.slnx) under Mono, on an Xvfb display of its
# own, with the web stand-in on 127.0.0.1 as the proxy. Ends with "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
Xvfb :93 -screen 0 1024x768x24 -nolisten tcp >/dev/null 2>&1 &
xvfb=$!
export DISPLAY=:93 MONO_IOMAP=all
trap 'kill $xvfb 2>/dev/null' EXIT
sleep 1
out=$(mktemp)
mono "$runner" tests/BeldeRex.Tests/bin/Debug/net48/BeldeRex.Tests.dll -parallel none -noshadow "$@" 2>&1 | tee "$out"
line=$(grep -E 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+' "$out" | tail -1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line"); skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
if [ -z "$line" ]; then echo "0 passed, 1 failed"; exit 1; fi
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
[ "$failed" -eq 0 ] && [ "$errors" -eq 0 ] && [ "$total" -gt 0 ]
