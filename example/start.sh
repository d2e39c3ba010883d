#!/usr/bin/env bash
# Starts the example on the current display: builds it, starts the server stand-in
# (stubs/server) on 127.0.0.1, runs the licensed program's start, then stops the server.
# The machine-wide registry goes to $MONO_REGISTRY_PATH (default ~/.ixnono-example/registry).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build example/ixnonoExample.vbproj
export IXNONO_SERVER_PORT="${IXNONO_SERVER_PORT:-18931}" MONO_IOMAP=all
# Mono keeps the machine-wide registry (HKLM) under /etc/mono/registry, which only root may write.
export MONO_REGISTRY_PATH="${MONO_REGISTRY_PATH:-$HOME/.ixnono-example/registry}"
mkdir -p "$MONO_REGISTRY_PATH"
mono stubs/server/bin/Debug/net48/ixnonoserver.exe &
server=$!
trap 'kill $server 2>/dev/null' EXIT
sleep 1
mono example/bin/Debug/net48/ixnonoExample.exe
