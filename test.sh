#!/usr/bin/env bash
# Builds every project and runs all tests, starting what they need (an X display, the printer stand-in and
# the web host) and stopping them again afterwards.
set -eu
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build BarcodeNET.slnx
pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1024x768x24 >/dev/null 2>&1 & pids+=($!)
  export DISPLAY=:97
  for i in $(seq 30); do [ -e /tmp/.X11-unix/X97 ] && break; sleep 0.5; done
fi
stubs/printer.sh
./serve.sh >/dev/null 2>&1 & pids+=($!)
for i in $(seq 60); do curl -sf -o /dev/null http://localhost:8080/BarcodeNETImageServer/ImageServer.aspx && break; sleep 1; done
dotnet test BarcodeNET.slnx --no-build
