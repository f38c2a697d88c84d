#!/bin/bash
# Starts the program in a start folder (default: the current folder), with the SPROG stand-in on
# COM4 there; the stand-in writes what the track receives to sprog.log in that folder and stops
# when the program ends.
set -e
here=$(cd "$(dirname "$0")" && pwd)
start=$(cd "${1:-.}" && pwd)
rm -f "$start/COM4"
mono "$here/stubs/Sprog/bin/Release/net48/Sprog.exe" "$start" 4 >> "$start/sprog.log" 2>&1 &
sprog=$!
trap 'kill $sprog' EXIT
for i in $(seq 100); do [ -L "$start/COM4" ] && break; sleep 0.1; done
cd "$start"
MONO_IOMAP=all LD_PRELOAD="$here/stubs/serial_ioctl.so" mono "$here/src/bin/Release/net48/WindowsApplication1.exe"
