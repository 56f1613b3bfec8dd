#!/usr/bin/env bash
# Builds and starts the program under Mono (on a virtual display when no DISPLAY is set).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build GeoBrickLVSetup/src/GeoBrickLVSetup.vbproj -nologo -v q
export MONO_IOMAP=all
exe=GeoBrickLVSetup/src/bin/Debug/net48/GeoBrickLVSetup.exe
if [ -n "${DISPLAY:-}" ]; then exec mono "$exe"; else exec xvfb-run -a mono "$exe"; fi
