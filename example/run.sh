#!/usr/bin/env bash
# Builds the example, starts an SMTP listener on 127.0.0.1:8025 that prints each message it
# receives, runs the example against it and shows what the listener received.
set -euo pipefail
cd "$(dirname "$0")"

if ! command -v mono >/dev/null || ! /usr/bin/python3 -c 'import aiosmtpd' 2>/dev/null; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q mono-complete python3-aiosmtpd
fi

dotnet build -nologo -v q -clp:ErrorsOnly .
log=$(mktemp)
/usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:8025 >"$log" 2>&1 &
listener=$!
trap 'kill $listener; rm -f "$log"' EXIT
sleep 2

mono bin/Debug/net48/Example.exe
sleep 1
cat "$log"
