#!/usr/bin/env bash
# Test data, not a stand-in: fills the folder that the support service stand-in serves (default
# ${STUBS_DATA:-~/.bright-stubs}/support, see servers.sh) with what the program fetches at start, on the Remote
# tab and on the Mobile tab:
#   BRIGHT-Support/Downloads/TeamViewer.exe                 the remote-support program (J42)
#   BRIGHT-Support/Downloads/BRIGHT-Support-Desktop.exe     7z archive holding the updater BRIGHT-Support.exe (J3, J4)
#   BRIGHT-Support/Downloads/BRIGHT-Support-Desktop.zip     the application package whose MD5 the update check compares (J3)
#   BRIGHT-Support/Downloads/BRIGHT-Support-Mobile.zip      the mobile support tool that the Mobile tab sends to the device (J22)
# The programs are copies of SupportService.exe, which note their arguments in <their path>.log when started.
# Usage: stubs/support-data.sh [served folder]   (needs the built SupportService)
set -euo pipefail
STUBS=$(cd "$(dirname "$0")" && pwd)
DATA=${1:-${STUBS_DATA:-$HOME/.bright-stubs}/support}
PROGRAM="$STUBS/SupportService/bin/Debug/net48/SupportService.exe"
WORK=$(mktemp -d); trap 'rm -rf "$WORK"' EXIT
OUT="$DATA/BRIGHT-Support/Downloads"
mkdir -p "$OUT"
cp "$PROGRAM" "$OUT/TeamViewer.exe"
cp "$PROGRAM" "$WORK/BRIGHT-Support.exe"
rm -f "$OUT/BRIGHT-Support-Desktop.exe" "$OUT/BRIGHT-Support-Desktop.zip" "$OUT/BRIGHT-Support-Mobile.zip"
(cd "$WORK" && 7za a -t7z "$OUT/BRIGHT-Support-Desktop.exe" BRIGHT-Support.exe >/dev/null && date +%s > Version.txt && 7za a -tzip "$OUT/BRIGHT-Support-Desktop.zip" Version.txt >/dev/null)
mkdir "$WORK/Mobile" && cp "$PROGRAM" "$WORK/Mobile/BRIGHT-Support-Mobile.exe" && echo "BRIGHT-Support mobile tool (test data)" > "$WORK/Mobile/ReadMe.txt"
(cd "$WORK/Mobile" && 7za a -tzip "$OUT/BRIGHT-Support-Mobile.zip" . >/dev/null)
echo "Support data in $DATA"
