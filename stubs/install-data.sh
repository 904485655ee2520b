#!/usr/bin/env bash
# Test data, not a stand-in: fills the folder that the support service stand-in serves (default
# ${STUBS_DATA:-~/.bright-stubs}/support, see servers.sh) with what the Install tab downloads (J25-J29):
#   BS-Installatie-Tools/Runtime<2010|2016|365><NL|UK|DE>/*.exe  Office runtime installers (J25)
#   BRIGHT-Update/BRIGHT-Update.zip, BRIGHT-AccessUpdater.zip      update tools (J26)
#   BS-Installatie-Tools/BRIGHT-Tools/Fonts/Fonts.zip             the smallest .ttf of this machine (J27)
#   BS-Installatie-Tools/BRIGHT-OCX/BRIGHT-OCX-W7.zip             BRIGHT-OCX/*.bat OCX installers (J28)
#   BRIGHT-Net/Downloads/BRIGHT-Net-Server.zip                    Service/BRIGHT-Net-Server-Service.exe (J29)
# The installers are copies of SupportService.exe (a download loses the executable bit; Mono still runs an
# assembly), which note their arguments in <their path>.log; the programs in the zips are executable copies
# of stubs/bin/record-call. Usage: stubs/install-data.sh [served folder]   (needs the built SupportService)
set -euo pipefail
STUBS=$(cd "$(dirname "$0")" && pwd)
DATA=${1:-${STUBS_DATA:-$HOME/.bright-stubs}/support}
INSTALLER="$STUBS/SupportService/bin/Debug/net48/SupportService.exe"
WORK=$(mktemp -d); trap 'rm -rf "$WORK"' EXIT

runtime() { for f in "$@"; do mkdir -p "$(dirname "$DATA/BS-Installatie-Tools/$f")"; cp "$INSTALLER" "$DATA/BS-Installatie-Tools/$f"; done; }
for l in NL UK DE; do
  case $l in NL) c=nl-nl;; UK) c=en-us;; DE) c=de-de;; esac
  runtime Runtime2010$l/AccessRuntime-$l.exe Runtime2010$l/office2010-kb2553116-fullfile-x86-glb.exe Runtime2010$l/accessruntime2010sp2-kb2687444-fullfile-x86-$c.exe
  runtime Runtime2016$l/accessruntime_4288-1001_x86_$c.exe
  runtime Runtime365$l/setupaccessruntimeretail.x86.${c}_.exe
done

# zip <online path> <name in the zip>=<source> ...: made by 7za, which keeps the executable bit.
zip() {
  local out="$DATA/$1" dir; dir=$(mktemp -d -p "$WORK"); shift
  mkdir -p "$(dirname "$out")"; rm -f "$out"
  for entry in "$@"; do mkdir -p "$dir/$(dirname "${entry%%=*}")"; cp "${entry#*=}" "$dir/${entry%%=*}"; done
  (cd "$dir" && 7za a -tzip "$out" . >/dev/null)
}
RECORD="$STUBS/bin/record-call"
FONT=$(find /usr/share/fonts -name '*.ttf' -printf '%s %p\n' | sort -n | head -1 | cut -d' ' -f2-)
zip BRIGHT-Update/BRIGHT-Update.zip "_Start_Update.bat=$RECORD"
zip BRIGHT-Update/BRIGHT-AccessUpdater.zip "BRIGHT-AccessUpdater.exe=$RECORD"
zip BS-Installatie-Tools/BRIGHT-Tools/Fonts/Fonts.zip "$(basename "$FONT")=$FONT"
zip BS-Installatie-Tools/BRIGHT-OCX/BRIGHT-OCX-W7.zip "BRIGHT-OCX/Register-OCX.bat=$RECORD"
zip BRIGHT-Net/Downloads/BRIGHT-Net-Server.zip "Service/BRIGHT-Net-Server-Service.exe=$RECORD"
echo "Install tab data in $DATA"
