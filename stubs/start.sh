#!/usr/bin/env bash
# Starts check as a user would, beside the stand-ins: bash stubs/start.sh [INSTALLED [SERVED]]
# INSTALLED is the file version of the Portscanner.exe beside check, SERVED the one the update-server
# stand-in offers ("none": no Portscanner.exe beside check, or no server).
# The folder is /tmp/check-run; the server's port is 8089, or $PORT.
set -eu
cd "$(dirname "$0")/.."
build() { out=$(dotnet build "$@" -v q -nologo 2>&1) || { echo "$out"; exit 1; }; }
run=/tmp/check-run installed=${1:-1.0.0.0} served=${2:-1.1.0.0} port=${PORT:-8089}
rm -rf "$run"
build src -o "$run/app"
[ "$installed" = none ] || build stubs/Portscanner -o "$run/app" -p:FileVersion="$installed"
if [ "$served" != none ]; then
  build stubs/Portscanner -o "$run/served" -p:FileVersion="$served"
  printf '%s\n' "$served" > "$run/served/Current_portscanner.txt"
  build stubs/UpdateServer -o "$run/server"
  dotnet "$run/server/UpdateServer.dll" "$run/served" "$port" & server=$!
  trap 'kill $server' EXIT
fi
cd "$run/app"
export MONO_IOMAP=all http_proxy=http://127.0.0.1:$port
if [ -n "${DISPLAY:-}" ]; then mono check.exe; else xvfb-run -a mono check.exe; fi
cat Portscanner.log 2>/dev/null || echo "Portscanner.exe did not run"
