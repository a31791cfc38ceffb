#!/bin/sh
# Stand-in for a serial cable to a GCU: socat joins two pseudo-terminals as a null-modem line,
# /dev/ttyUSB9 (the program's end, a name Mono lists) and /dev/ttyGCU (the GCU's end), and the
# command given runs with ptyioctl.so preloaded so that SerialPort.Open works on them. Run as root.
# Usage: stubs/line.sh COMMAND [ARGS...]
set -e
here=$(cd "$(dirname "$0")" && pwd)
gcc -shared -fPIC -O2 -o "$here/ptyioctl.so" "$here/ptyioctl.c" -ldl
rm -f /dev/ttyUSB9 /dev/ttyGCU
socat pty,raw,echo=0,link=/dev/ttyUSB9 pty,raw,echo=0,link=/dev/ttyGCU &
socat_pid=$!
trap 'kill $socat_pid' EXIT
while [ ! -e /dev/ttyUSB9 ] || [ ! -e /dev/ttyGCU ]; do sleep 0.1; done
# Both ends stay open here, so that neither side's closing ends socat.
exec 3<>/dev/ttyUSB9 4<>/dev/ttyGCU
LD_PRELOAD="$here/ptyioctl.so" "$@"
