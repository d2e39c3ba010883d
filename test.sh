#!/usr/bin/env bash
# Builds everything (stand-ins in stubs/ included) and runs the tests under Mono,
# in Xvfb with a window manager, on a fresh registry, one test project at a time
# (they share the display and the registry).
set -euo pipefail
cd "$(dirname "$0")"
target="${1:-ixnono.slnx}"
[ $# -gt 0 ] && shift
dotnet build "$target"
tmp=$(mktemp -d)
mkdir -p "$tmp/home" "$tmp/machine"
# No sound card here: the message boxes' beeps go to ALSA's null device instead of Mono's
# fallback, which keeps a thread-pool thread busy for about a minute per beep.
echo 'pcm.!default { type null }' > "$tmp/home/.asoundrc"
Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp 3>"$tmp/display" 2>/dev/null &
xvfb=$!
while [ ! -s "$tmp/display" ]; do sleep 0.2; done
export DISPLAY=":$(cat "$tmp/display")"
matchbox-window-manager -use_titlebar no 2>/dev/null &
wm=$!
trap 'kill $wm $xvfb 2>/dev/null; rm -rf "$tmp"' EXIT
export MONO_IOMAP=all MONO_REGISTRY_PATH="$tmp/machine"
HOME="$tmp/home" DOTNET_CLI_HOME="$tmp/home" dotnet test "$target" --no-build -m:1 "$@"
