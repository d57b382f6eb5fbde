#!/usr/bin/env bash
# Stand-in for the LDR sensor board, which these machines lack. It makes a pseudo-terminal that shows
# up as a serial port, the first free /dev/ttyACMn, and once that port is opened sends it the readings
# of FILE or of its input, one a line and a second apart, as the board would.
#   board.sh [FILE]          the board
#   board.sh run COMMAND...  runs COMMAND with ptyioctl.so, built here, so that Mono opens the pty
set -e
here=$(cd "$(dirname "$0")" && pwd)
if [ "$1" = run ]; then
    shift
    gcc -shared -fPIC -o "$here/ptyioctl.so" "$here/ptyioctl.c" -ldl
    LD_PRELOAD="$here/ptyioctl.so" exec "$@"
fi
n=0
while [ -e /dev/ttyACM$n ]; do n=$((n + 1)); done
echo "board on /dev/ttyACM$n" >&2
exec 3< "${1:-/dev/stdin}"
exec socat -U pty,raw,echo=0,link=/dev/ttyACM$n,wait-slave SYSTEM:'while read -r line <&3; do echo "$line"; sleep 1; done',ignoreeof
