#!/bin/bash
# Runs a command against the drive stand-in: builds ptyioctl.so, starts drive.py (its pseudo-terminal
# linked at /dev/ttyUSB0; DRIVE_ARGS passes it arguments), and preloads the library into the command.
set -e
here=$(cd "$(dirname "$0")" && pwd)
gcc -shared -fPIC -o "$here/ptyioctl.so" "$here/ptyioctl.c" -ldl
exec 3< <(exec python3 "$here/drive.py" $DRIVE_ARGS)
drive=$!
trap 'kill $drive' EXIT
read -r port <&3
echo "drive stand-in serving $port"
LD_PRELOAD="$here/ptyioctl.so" MONO_IOMAP=all "$@"
