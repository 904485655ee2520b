# Environment for running FenvaLio and its tests on this machine with the stand-ins of stubs/.
# Sourced by start.sh and test.sh.
STUBS=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
export MONO_IOMAP=all
export FONTCONFIG_FILE="$STUBS/fonts.conf"
# The stand-in Windows folder (Windows programs are small scripts there) and scripts on PATH.
export windir="$STUBS/Windows" SystemRoot="$STUBS/Windows"
export PATH="$STUBS/bin:$STUBS/Windows/System32:$STUBS/Windows:$PATH"
# Host names that the code fixes resolve to this machine.
if [ -w /etc/hosts ]; then
  for h in download.vendor.example backup.vendor.example files.vendor.example; do
    grep -q "[[:space:]]$h\$" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts
  done
fi
# Program Files of the stand-in Windows (MISCommunicator is looked up there) and the stand-ins' data.
export STUBS_DATA="${STUBS_DATA:-$HOME/.bright-stubs}"
export ProgramFiles="${ProgramFiles:-$STUBS_DATA/Program Files}"
