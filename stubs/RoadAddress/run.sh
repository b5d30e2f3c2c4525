#!/usr/bin/env bash
# Road-address search stand-in (stubs/RoadAddress): starts server.py on 127.0.0.1:8081 in the background when
# nothing answers there yet, and waits until it answers. UINewPostvb (Milaria.Common.PostCode) reaches it through the appSettings key
# PostApiBaseUrl = http://127.0.0.1:8081 in the program's (or test assembly's) .config file.
set -euo pipefail
cd "$(dirname "$0")"
HOST=127.0.0.1 PORT=8081
answers() { /usr/bin/python3 -c "
import urllib.request, urllib.error
try: urllib.request.urlopen('http://$HOST:$PORT/', timeout=2)
except urllib.error.HTTPError: pass" 2>/dev/null; }
if answers; then exit 0; fi
nohup setsid /usr/bin/python3 server.py "$HOST" "$PORT" >/tmp/milaria-roadaddress.log 2>&1 </dev/null &
for _ in $(seq 50); do
  if answers; then echo "stubs/RoadAddress: http://$HOST:$PORT/"; exit 0; fi
  sleep 0.2
done
echo "stubs/RoadAddress: the service did not answer (see /tmp/milaria-roadaddress.log)" >&2
exit 1
