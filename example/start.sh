#!/usr/bin/env bash
# Starts the example on the current display: builds it, starts the server stand-in
# (stubs/server) on 127.0.0.1, runs the licensed program's start, then stops the server.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build example/ixnonoExample.vbproj
export IXNONO_SERVER_PORT="${IXNONO_SERVER_PORT:-18931}" MONO_IOMAP=all
mono stubs/server/bin/Debug/net48/ixnonoserver.exe &
server=$!
trap 'kill $server 2>/dev/null' EXIT
sleep 1
mono example/bin/Debug/net48/ixnonoExample.exe
