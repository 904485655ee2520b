#!/usr/bin/env bash
# Starts FenvaLio under Mono (under Xvfb when no display is set) with the stand-ins of stubs/
# that it needs. Arguments are handed to the program, e.g. ./start.sh /tab:login
set -euo pipefail
cd "$(dirname "$0")"
source stubs/env.sh
exe=002_FenvaLio/src/bin/Debug/net48/FenvaLio.exe
[ -f "$exe" ] || dotnet build BRIGHT-Support.slnx -nologo -clp:ErrorsOnly
stubs/servers.sh start
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe" "$@"; else exec mono "$exe" "$@"; fi
