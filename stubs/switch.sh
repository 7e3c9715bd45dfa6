#!/usr/bin/env bash
# Starts the switch stand-in (a device) on a pty made by socat, linked into the ports folder
# (NORMEVEX_PORTS, default /tmp/normevex-ports) as "TUSB3410 UART EVM (COMn)" and
# "USB - Serial Port (COMn)". Usage: stubs/switch.sh N [model serial deviceId firmware]
set -eu
self=$(cd "$(dirname "$0")" && pwd)/switch.sh
if [ "${1:-}" = --serve ]; then
  exec mono "$(dirname "$self")/Switch/bin/Debug/net48/Switch.exe" "$SWITCH_MODEL" "$SWITCH_SERIAL" "$SWITCH_ID" "$SWITCH_FIRMWARE"
fi
n=${1:-3}
export SWITCH_MODEL=${2:-440DR} SWITCH_SERIAL=${3:-10001} SWITCH_ID=${4:-7} SWITCH_FIRMWARE=${5:-"Version 1.0"}
ports=${NORMEVEX_PORTS:-/tmp/normevex-ports}
mkdir -p "$ports"
tty="$ports/TUSB3410 UART EVM (COM$n)"
usb="$ports/USB - Serial Port (COM$n)"
socat "PTY,link=$tty,raw,echo=0" EXEC:"$self --serve" &
pid=$!
trap 'kill $pid 2>/dev/null || true; rm -f "$tty" "$usb"' EXIT
trap exit TERM INT
while [ ! -e "$tty" ]; do sleep 0.1; done
ln -sf "$(readlink "$tty")" "$usb"
wait $pid
