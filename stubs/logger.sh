#!/usr/bin/env bash
# Stand-in for the CM38 logger: a socat pseudo-terminal pair whose near end is /dev/ttyUSB0 (what
# CM38 opens) and whose far end the stand-in program answers on. Usage: stubs/logger.sh READINGSFILE
# (stubs/logger.sh --bauen only builds the preload library)
# Runs until stopped; CM38 itself needs LD_PRELOAD=stubs/bin/ptyioctl.so (built here) to open the pty.
set -u
hier=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$hier/bin"
[ "$hier/bin/ptyioctl.so" -nt "$hier/ptyioctl.c" ] || gcc -shared -fPIC -o "$hier/bin/ptyioctl.so" "$hier/ptyioctl.c" -ldl || exit 1
[ "$1" = --bauen ] && exit 0
ende=/tmp/cm38-logger
socat pty,raw,echo=0,link=/dev/ttyUSB0 pty,raw,echo=0,link=$ende &
socat_pid=$!
trap 'kill $socat_pid 2>/dev/null' EXIT
for _ in $(seq 50); do [ -e $ende ] && [ -e /dev/ttyUSB0 ] && break; sleep 0.1; done
mono "$hier/CM38Logger/bin/Debug/net48/CM38Logger.exe" $ende "$1"
