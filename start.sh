#!/usr/bin/env bash
# Starts Calsarex from its output folder under Mono, building it first when a source is newer.
# Standard input is the microphone: each line is one phrase heard. The stand-ins' settings
# (WIN32_STUB_DESKTOP, WIN32_STUB_KEYS, WIN32_STUB_LOG, ITUNES_STUB_PLAYLISTS, http_proxy)
# pass through from the environment; http_proxy (the web stand-in) is left out of the build.
set -euo pipefail
cd "$(dirname "$0")"
out=src/bin/Debug/net48
if [ ! -f "$out/Calsarex.exe" ] || [ -n "$(find src stubs -newer "$out/Calsarex.exe" -type f -not -path '*/bin/*' -not -path '*/obj/*' -not -path 'stubs/www/*' | head -n 1)" ]; then
  env -u http_proxy dotnet build src/Calsarex.vbproj >&2
fi
cd "$out"
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a mono Calsarex.exe "$@"
fi
exec mono Calsarex.exe "$@"
