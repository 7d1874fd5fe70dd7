#!/usr/bin/env bash
# Starts the browser as a user would (build first: dotnet build BeldeRex.slnx): the web stand-in
# on 127.0.0.1, then IxriTra.exe under Mono from its own folder. Arguments go to the program.
cd "$(dirname "$0")"
# The web stand-in's https certificate is signed by its own CA, which Mono then trusts for this user.
cert-sync --quiet --user stubs/web/stand-in-ca.crt
mono stubs/web/bin/Debug/net48/Webserver.exe 18080 stubs/web/sites >/dev/null 2>&1 &
web=$!
trap 'kill $web 2>/dev/null' EXIT
sleep 1
cd 004_BeldeRexUnite/src/bin/Debug/net48
MONO_IOMAP=all http_proxy=http://127.0.0.1:18080 no_proxy= mono IxriTra.exe "$@"
