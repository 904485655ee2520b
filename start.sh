#!/usr/bin/env bash
# Starts FenvaLio under Mono (under Xvfb when no display is set) with the stand-ins of stubs/
# that it needs. Arguments are handed to the program, e.g. ./start.sh /tab:login
set -euo pipefail
cd "$(dirname "$0")"
source stubs/env.sh
exe=002_FenvaLio/src/bin/Debug/net48/FenvaLio.exe
[ -f "$exe" ] || dotnet build BRIGHT-Support.slnx -nologo -clp:ErrorsOnly
# Runs the program as installed, from <BRIGHT>/BRIGHT-Support/Application (Folder.vb; the updater of "(Update)"
# starts there): <BRIGHT> is the /root: folder when one is given, else $STUBS_DATA/bright.
bright="$STUBS_DATA/bright"
for arg in "$@"; do case $arg in /root:*) bright=${arg#/root:} ;; esac; done
mkdir -p "$bright/BRIGHT-Support/Application" && cp -ru "$(dirname "$exe")/." "$bright/BRIGHT-Support/Application/"
exe="$bright/BRIGHT-Support/Application/FenvaLio.exe"
stubs/servers.sh start
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe" "$@"; else exec mono "$exe" "$@"; fi
