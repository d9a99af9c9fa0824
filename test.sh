#!/usr/bin/env bash
# Builds every project and runs all tests, starting what they need (an X display) and
# stopping it again afterwards.
set -eu
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build BarcodeNET.slnx
pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1024x768x24 >/dev/null 2>&1 & pids+=($!)
  export DISPLAY=:97
  sleep 1
fi
dotnet test BarcodeNET.slnx --no-build
