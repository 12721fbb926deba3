#!/usr/bin/env bash
# Builds and starts Telescopio under Mono; under xvfb-run where there is no display.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/Telescopio.vbproj -nologo -v q
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a mono src/bin/Debug/net48/Telescopio.exe
fi
exec mono src/bin/Debug/net48/Telescopio.exe
