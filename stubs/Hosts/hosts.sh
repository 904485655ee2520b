#!/usr/bin/env bash
# Starts and installs the stand-ins of stubs/Hosts (see Program.vb): BRIGHT-Net on localhost:5001 and
# MISCommunicator on 127.0.0.1:8003.
#   hosts.sh start [BRIGHT-Net|MISCommunicator]  starts both or one in the background; a running one is left as it is
#   hosts.sh stop                                 stops what start started
#   hosts.sh install <BRIGHT folder>             puts the programs where FenvaLio looks for them:
#     <BRIGHT folder>/BRIGHT-Net/Service/BRIGHT-Net-Server-Service.exe (the BRIGHT-Net host),
#     <BRIGHT folder>/BRIGHT-Net/Agent/BRIGHT-Net-Server-Agent.exe (the agent script) and
#     $ProgramFiles/MISCommunicator/MISCommunicator.exe (the MISCommunicator host)
set -euo pipefail
HOSTS=$(cd "$(dirname "$0")" && pwd)
DATA=${STUBS_DATA:-$HOME/.bright-stubs}
exe="$HOSTS/bin/Debug/net48/Hosts.exe"
[ -f "$exe" ] || dotnet build "$HOSTS/Hosts.vbproj" -nologo -clp:ErrorsOnly
mkdir -p "$DATA"
case "${1:-}" in
  start)
    [ $# -gt 1 ] && hosts=("${@:2}") || hosts=(BRIGHT-Net MISCommunicator)
    for host in "${hosts[@]}"; do
      pid="$DATA/$host.pid"
      if [ -f "$pid" ] && kill -0 "$(cat "$pid")" 2>/dev/null; then continue; fi
      nohup mono "$exe" "$host" >"$DATA/$host.log" 2>&1 &
      echo $! >"$pid"
    done ;;
  stop)
    for pid in "$DATA/BRIGHT-Net.pid" "$DATA/MISCommunicator.pid"; do
      [ -f "$pid" ] && { kill "$(cat "$pid")" 2>/dev/null || true; rm -f "$pid"; }
    done ;;
  install)
    root=${2:?usage: hosts.sh install <BRIGHT folder>}
    : "${ProgramFiles:?set ProgramFiles to the Program Files folder}"
    mkdir -p "$root/BRIGHT-Net/Service" "$root/BRIGHT-Net/Agent" "$ProgramFiles/MISCommunicator"
    cp "$exe" "$root/BRIGHT-Net/Service/BRIGHT-Net-Server-Service.exe"
    cp "$HOSTS/BRIGHT-Net-Server-Agent.exe" "$root/BRIGHT-Net/Agent/"
    cp "$exe" "$ProgramFiles/MISCommunicator/MISCommunicator.exe" ;;
  *) echo "usage: hosts.sh start [BRIGHT-Net|MISCommunicator] | stop | install <BRIGHT folder>" >&2; exit 2 ;;
esac
