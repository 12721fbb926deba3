#!/usr/bin/env bash
# Builds and starts Telescopio under Mono; under xvfb-run where there is no display. The licence
# server stand-in (stubs/LicenseServer.vb) runs beside it on 127.0.0.1, reached through http_proxy.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/Telescopio.vbproj -nologo -v q
port=${TELESCOPIO_LICENSE_PORT:-8631}
mono src/bin/Debug/net48/Telescopio.Stubs.exe "$port" &
server=$!
trap 'kill $server 2>/dev/null' EXIT
export MONO_IOMAP=all http_proxy=http://127.0.0.1:$port
if [ -z "${DISPLAY:-}" ]; then
  xvfb-run -a mono src/bin/Debug/net48/Telescopio.exe
else
  mono src/bin/Debug/net48/Telescopio.exe
fi
