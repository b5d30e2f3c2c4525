#!/usr/bin/env bash
# Starts the SSO-token stand-in on 127.0.0.1:8093 in the background and waits until it answers.
# Does nothing when it already answers. Log: /tmp/milaria-ssotoken.log
set -euo pipefail
cd "$(dirname "$0")"
answers() { (exec 3<>/dev/tcp/127.0.0.1/8093) 2>/dev/null; }
if answers; then echo "SsoToken: already running"; exit 0; fi
nohup python3 ssotoken.py 8093 >/tmp/milaria-ssotoken.log 2>&1 </dev/null &
for i in $(seq 1 40); do
  if answers; then echo "SsoToken: listening on 127.0.0.1:8093"; exit 0; fi
  sleep 0.25
done
echo "SsoToken: did not start; see /tmp/milaria-ssotoken.log" >&2
exit 1
