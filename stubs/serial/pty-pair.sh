#!/usr/bin/env bash
# Part of the serial device stand-ins: a pseudo-terminal pair for one device.
# Usage: pty-pair.sh NAME   -> the program opens /dev/ttyUSB<NAME's number>, the device stand-in /tmp/NAME-dev.
# Example: pty-pair.sh 9 makes /dev/ttyUSB9 (listed by SerialPort.GetPortNames) and /tmp/ttyUSB9-dev.
# Also builds libptyioctl.so beside this script, which the program needs in LD_PRELOAD to open a pty.
set -e
here=$(cd "$(dirname "$0")" && pwd)
[ -f "$here/libptyioctl.so" ] || gcc -shared -fPIC -o "$here/libptyioctl.so" "$here/ptyioctl.c" -ldl
n=$1
socat pty,raw,echo=0,link=/tmp/ttyUSB$n-app pty,raw,echo=0,link=/tmp/ttyUSB$n-dev &
for i in $(seq 50); do [ -e /tmp/ttyUSB$n-app ] && [ -e /tmp/ttyUSB$n-dev ] && break; sleep 0.1; done
ln -sf "$(readlink -f /tmp/ttyUSB$n-app)" /dev/ttyUSB$n
echo "/dev/ttyUSB$n <-> /tmp/ttyUSB$n-dev (socat pid $!)"
