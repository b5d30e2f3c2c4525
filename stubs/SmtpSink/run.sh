#!/usr/bin/env bash
# Starts the SMTP stand-in (smtpsink.py) on 127.0.0.1:25 in the background and waits until it answers.
# Does nothing when it already answers. Received mails: stubs/SmtpSink/mail/<n>.eml. Log: /tmp/milaria-smtpsink.log
set -euo pipefail
cd "$(dirname "$0")"
answers() { (exec 3<>/dev/tcp/127.0.0.1/25 && head -c 3 <&3 | grep -q 220) 2>/dev/null; }
if answers; then echo "SmtpSink: already running"; exit 0; fi
setsid nohup python3 smtpsink.py >/tmp/milaria-smtpsink.log 2>&1 </dev/null &
for i in $(seq 1 40); do
  if answers; then echo "SmtpSink: listening on 127.0.0.1:25"; exit 0; fi
  sleep 0.25
done
echo "SmtpSink: did not start; see /tmp/milaria-smtpsink.log" >&2
cat /tmp/milaria-smtpsink.log >&2
exit 1
