#!/usr/bin/env bash
# Builds everything and runs all tests. Starts Azurite (blob + table, in memory, on 127.0.0.1)
# for the tests of parts 003-005; the other stand-ins are started by the tests themselves.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
AZURITE_PID=""
if [ -x node_modules/.bin/azurite ]; then
  node_modules/.bin/azurite --inMemoryPersistence --skipApiVersionCheck --loose \
    --blobHost 127.0.0.1 --blobPort 10000 --queueHost 127.0.0.1 --queuePort 10001 \
    --tableHost 127.0.0.1 --tablePort 10002 --silent >/tmp/azurite.log 2>&1 &
  AZURITE_PID=$!
  for i in $(seq 1 30); do
    (echo > /dev/tcp/127.0.0.1/10000) 2>/dev/null && break
    sleep 1
  done
fi
dotnet test Ralrevio.sln "$@"
rc=$?
[ -n "$AZURITE_PID" ] && kill "$AZURITE_PID" 2>/dev/null
exit $rc
