#!/usr/bin/env bash
# Starts (start) or stops (stop) the stand-in servers of stubs/ on this machine; a running one is left as it is.
# Each serves the folders under $STUBS_DATA (default ~/.bright-stubs), which the tester fills.
set -euo pipefail
STUBS=$(cd "$(dirname "$0")" && pwd)
DATA=${STUBS_DATA:-$HOME/.bright-stubs}
mkdir -p "$DATA"
case "${1:-start}" in
  start) ;;
  stop) ;;
esac
