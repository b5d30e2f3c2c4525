#!/usr/bin/env bash
# FTP stand-in (stubs/Ftp): starts server.py (Debian's python3-pyftpdlib) on 127.0.0.1 in the background
# when nothing answers there yet, and waits until it answers. Files live in /tmp/milaria-ftp.
# The sample data's UserInfo columns must name the same address, port, user and password:
#   NO_FTPIP 127.0.0.1, NO_FTPPORT 2121, NO_FTPID milaria, NO_FTPPWD milaria
set -euo pipefail
cd "$(dirname "$0")"
HOST=127.0.0.1 PORT=2121 ROOT=/tmp/milaria-ftp
answers() { /usr/bin/python3 -c "import ftplib; ftplib.FTP().connect('$HOST', $PORT, timeout=2)" 2>/dev/null; }
if answers; then exit 0; fi
nohup setsid /usr/bin/python3 server.py "$HOST" "$PORT" milaria milaria "$ROOT" 30000-30019 \
  >/tmp/milaria-ftp.log 2>&1 </dev/null &
for _ in $(seq 50); do
  if answers; then echo "stubs/Ftp: ftp://$HOST:$PORT/ ($ROOT)"; exit 0; fi
  sleep 0.2
done
echo "stubs/Ftp: the FTP server did not answer (see /tmp/milaria-ftp.log)" >&2
exit 1
