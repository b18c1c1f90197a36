#!/usr/bin/env bash
# Builds the native stand-ins into stubs/lib.
set -e
here=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$here/lib"
# Mono looks the camera library up by the name App.config gives (blank: this default).
gcc -O2 -Wall -shared -fPIC -o "$here/lib/PercipioPackageMeasure-Singlemt.dll" "$here/camera/standin.c" -lpthread
gcc -O2 -Wall -shared -fPIC -o "$here/lib/libptyshim.so" "$here/serial/ptyshim.c" -ldl
gcc -O2 -Wall -shared -fPIC -o "$here/lib/libuser32.so" "$here/user32/user32.c" -lX11
