#!/usr/bin/env bash
# Builds PMT and starts it; under a virtual display (Xvfb) when no DISPLAY is set.
set -u
cd "$(dirname "$0")"
dotnet build src/App.vbproj -v q -nologo 2>&1 | grep -E " error |rror\(s\)" | sort -u
if [ -z "${DISPLAY:-}" ]; then
  displayfile=$(mktemp)
  Xvfb -displayfd 3 -screen 0 1680x1050x24 3>"$displayfile" >/dev/null 2>&1 & xvfb=$!
  for _ in $(seq 50); do [ -s "$displayfile" ] && break; sleep 0.2; done
  export DISPLAY=:$(cat "$displayfile")
fi
MONO_IOMAP=all exec mono src/bin/Debug/net48/PMT.exe "$@"
