#!/usr/bin/env bash
# Starts (start) or stops (stop) the stand-in servers of stubs/ on this machine; a running one is left as it is.
#   SupportService  the vendor's support web service, 127.0.0.1:8081, serving $STUBS_DATA/support;
#                   the only valid sign-in password is $SUPPORT_PASSWORD (unset: none is valid)
#   WebServices     the third-party web services of the Webservice tab, 127.0.0.1:8082, accepting
#                   $WEBSERVICES_USERNAME / $WEBSERVICES_PASSWORD, registration places from $STUBS_DATA/places.txt
#   FtpServer       the vendor's FTP servers, port 21 (the hosts of the code resolve to 127.0.0.1), serving
#                   $STUBS_DATA/ftp for the accounts of $FTP_ACCOUNTS ("<host>|<user>:<password>", space separated)
# An empty support folder is first filled by support-data.sh and install-data.sh.
# $STUBS_DATA defaults to ~/.bright-stubs. BRIGHT-Net and MISCommunicator start with stubs/Hosts/hosts.sh.
set -euo pipefail
STUBS=$(cd "$(dirname "$0")" && pwd)
DATA=${STUBS_DATA:-$HOME/.bright-stubs}
mkdir -p "$DATA/support" "$DATA/ftp/In"
touch "$DATA/places.txt"

start() { # name, arguments...
  local name=$1 pid="$DATA/$1.pid" exe="$STUBS/$1/bin/Debug/net48/$1.exe"
  shift
  if [ -f "$pid" ] && kill -0 "$(cat "$pid")" 2>/dev/null; then return; fi
  [ -f "$exe" ] || dotnet build "$STUBS/$name/$name.vbproj" -nologo -clp:ErrorsOnly
  nohup mono "$exe" "$@" >"$DATA/$name.log" 2>&1 &
  echo $! >"$pid"
}

case "${1:-start}" in
  start)
    if [ -z "$(ls -A "$DATA/support")" ]; then
      [ -f "$STUBS/SupportService/bin/Debug/net48/SupportService.exe" ] || dotnet build "$STUBS/SupportService/SupportService.vbproj" -nologo -clp:ErrorsOnly
      "$STUBS/support-data.sh" "$DATA/support"
      "$STUBS/install-data.sh" "$DATA/support"
    fi
    start SupportService --port 8081 --folder "$DATA/support" ${SUPPORT_PASSWORD:+--password "$SUPPORT_PASSWORD"}
    start WebServices --port 8082 --places "$DATA/places.txt" ${WEBSERVICES_USERNAME:+--username "$WEBSERVICES_USERNAME"} ${WEBSERVICES_PASSWORD:+--password "$WEBSERVICES_PASSWORD"}
    accounts=()
    for account in ${FTP_ACCOUNTS:-}; do accounts+=(--account "$account"); done
    start FtpServer --port 21 --folder "$DATA/ftp" "${accounts[@]}"
    sleep 1 ;;
  stop)
    for name in SupportService WebServices FtpServer; do
      pid="$DATA/$name.pid"
      [ -f "$pid" ] && { kill "$(cat "$pid")" 2>/dev/null || true; rm -f "$pid"; }
    done ;;
  *) echo "usage: servers.sh start|stop" >&2; exit 2 ;;
esac
