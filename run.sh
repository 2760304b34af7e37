#!/usr/bin/env bash
# Builds PMT and starts it; under a virtual display (Xvfb) when no DISPLAY is set.
set -u
cd "$(dirname "$0")"
dotnet build src/App.vbproj -v q -nologo 2>&1 | grep -E " error |rror\(s\)" | sort -u
if [ -z "${DISPLAY:-}" ]; then
  n=99; while [ -e /tmp/.X$n-lock ]; do n=$((n + 1)); done
  Xvfb :$n -screen 0 1680x1050x24 >/dev/null 2>&1 &
  export DISPLAY=:$n; sleep 1
fi
MONO_IOMAP=all exec mono src/bin/Debug/net48/PMT.exe "$@"
