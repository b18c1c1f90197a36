#!/usr/bin/env bash
# Stand-in for the dimensioning device (COM3) or the scale (COM4): makes a pty linked as the port's
# name in the current folder (BraleTix's working folder) and writes to it the lines it is given, from
# a file or from standard input, one reading a line ("x,y,z,w" for COM3, the weight for COM4).
# BraleTix must run with LD_PRELOAD=stubs/lib/libptyshim.so to open the pty as a serial port.
#   stubs/serial/device.sh COM3 [file]
set -e
port=${1:?port name, e.g. COM3}
{ if [ -n "${2:-}" ]; then cat "$2"; fi; cat; } | exec socat -u STDIN "PTY,link=$port,raw,echo=0"
