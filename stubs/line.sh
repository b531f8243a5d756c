#!/usr/bin/env bash
# Stand-in serial line (not real hardware): a socat pair of pseudo-terminals, /dev/ttyUSB0 for the
# program and $C1650_DEVICE for the stand-in controller, and the LD_PRELOAD library ptyserial.c
# that lets Mono's SerialPort open a pseudo-terminal with the program's parity.
# Runs the given command on that line, then takes the line down: stubs/line.sh COMMAND...
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
export C1650_DEVICE=/tmp/c1650-device
mkdir -p "$here/obj"
gcc -shared -fPIC -o "$here/obj/ptyserial.so" "$here/ptyserial.c" -ldl
rm -f /dev/ttyUSB0 "$C1650_DEVICE"
# vtime=1: a read on the controller's end returns after 0.1 s without data.
socat pty,raw,echo=0,link=/dev/ttyUSB0 pty,raw,echo=0,vmin=0,vtime=1,link="$C1650_DEVICE" &
socat_pid=$!
trap 'kill $socat_pid' EXIT
while [ ! -e /dev/ttyUSB0 ] || [ ! -e "$C1650_DEVICE" ]; do sleep 0.1; done
LD_PRELOAD="$here/obj/ptyserial.so" "$@"
