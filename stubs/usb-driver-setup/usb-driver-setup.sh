#!/bin/sh
# Stand-in for the vendor's USB driver installer that USBSetup.Setup runs (the real one can't be had):
# it reports the setup and leaves a marker file beside itself.
dir=$(dirname "$0")
echo "USB driver setup: DL2003 driver installed"
date > "$dir/usb-driver-installed.txt"
