#!/usr/bin/env bash
# Stand-in for serial cables: makes N pseudo-terminal pairs with socat. The program opens
# /dev/ttyUSBn (listed by Mono's SerialPort.GetPortNames); a device stand-in opens /tmp/devn.
# Usage: stubs/devices/ports.sh [N]   (default 1; the pairs live until this script is stopped)
set -euo pipefail
count=${1:-1}
pids=()
trap 'kill "${pids[@]}" 2>/dev/null' EXIT INT TERM
for ((i = 0; i < count; i++)); do
  socat pty,raw,echo=0,link=/dev/ttyUSB$i pty,raw,echo=0,link=/tmp/dev$i &
  pids+=($!)
done
wait
