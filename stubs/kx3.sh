#!/usr/bin/env bash
# Starts the KX3 stand-in on one end of a socat pseudo-terminal pair and prints the other end,
# the port to choose in the program. Lines typed here are what the stand-in radio hears.
# usage: bash stubs/kx3.sh [port] [vfoa=Hz] [vfob=Hz] [mode=digit] [data=digit] [split=0|1]
set -u
here=$(cd "$(dirname "$0")" && pwd)
port=${1:-/tmp/kx3}
shift || true
socat pty,raw,echo=0,link="$port" pty,raw,echo=0,link="$port-radio" &
socat_pid=$!
for _ in $(seq 50); do [ -e "$port" ] && [ -e "$port-radio" ] && break; sleep 0.1; done
echo "Port to choose in the program: $port (baud rate 38400)"
mono "$here/KX3/bin/Debug/net48/KX3.exe" "$port-radio" "$@" <&0 &
radio_pid=$!
trap 'kill $radio_pid $socat_pid 2>/dev/null' EXIT
trap 'exit 143' TERM INT
wait $radio_pid
