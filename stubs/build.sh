#!/usr/bin/env bash
# Builds the stand-ins that are not .NET projects: the LD_PRELOAD library for serial ports on
# pseudo-terminals (stubs/ptyioctl).
set -euo pipefail
cd "$(dirname "$0")"
if [ -f ptyioctl/ptyioctl.c ]; then
  gcc -shared -fPIC -O2 -o ptyioctl/libptyioctl.so ptyioctl/ptyioctl.c -ldl
fi
