#!/bin/sh
# Builds the compiled stand-ins (stubs/): libptyioctl.so (lets Mono's SerialPort
# open the pseudo-terminal of stubs/vira_module.py) and the "teensy" boot-loader
# stand-in. Both go to stubs/bin. Safe to run again.
set -e
cd "$(dirname "$0")"
mkdir -p bin
gcc -shared -fPIC -O2 -o bin/libptyioctl.so ptyioctl.c -ldl
gcc -O2 -o bin/teensy teensy.c
chmod +x bin/teensy_post_compile bin/teensy_reboot bin/serial_install
