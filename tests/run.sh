#!/usr/bin/env bash
# Runs the tests (build first: dotnet build BeldeRex.slnx) under Mono, on an Xvfb display of its
# own, with the web stand-in on 127.0.0.1 as the proxy. Ends with "N passed, N failed".
# The program finds its folder by cutting the 11 characters of "IxriTra.exe" off the executable's
# path, so the xunit runner runs beside the tests under an 11-character name, Proeven.exe.
set -u
cd "$(dirname "$0")/.."
top=$PWD
bin=tests/BeldeRex.Tests/bin/Debug/net48
runner=$(dirname "$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)")
cp "$runner"/*.dll "$bin"/ && cp "$runner/xunit.console.exe" "$bin/Proeven.exe" && cp "$runner/xunit.console.exe.config" "$bin/Proeven.exe.config"
export HOME=$(mktemp -d) XDG_DATA_HOME= XDG_CONFIG_HOME=
mkdir -p "$HOME/.mono"
cert-sync --quiet --user stubs/web/stand-in-ca.crt
# -noreset: the X server does not reset when its last client leaves, which would refuse a
# program that connects just then.
Xvfb -displayfd 3 -screen 0 1024x768x24 -nolisten tcp -noreset 3>"$HOME/display" >/dev/null 2>&1 &
xvfb=$!
for i in $(seq 50); do [ -s "$HOME/display" ] && break; sleep 0.1; done
mono stubs/web/bin/Debug/net48/Webserver.exe 18093 stubs/web/sites >"$HOME/web.log" 2>&1 &
web=$!
trap 'kill $xvfb $web 2>/dev/null' EXIT
export DISPLAY=:$(head -1 "$HOME/display") MONO_IOMAP=all http_proxy=http://127.0.0.1:18093 no_proxy=
sleep 1
out="$HOME/out.txt"
(cd "$bin" && timeout 1200 mono Proeven.exe BeldeRex.Tests.dll -parallel none -noshadow -appdomains denied "$@") 2>&1 | tee "$out"
line=$(grep -E 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+' "$out" | tail -1)
if [ -z "$line" ]; then echo "0 passed, 1 failed"; exit 1; fi
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line"); skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
[ "$failed" -eq 0 ] && [ "$errors" -eq 0 ] && [ "$total" -gt 0 ]
