#!/usr/bin/env bash
# Starts the IIS stand-in (RemoteHost.exe, built with the solution by build.sh) on 127.0.0.1:80 in the background
# and waits until the port answers. Does nothing more when it already answers. Log: /tmp/milaria-remotehost.log
set -euo pipefail
cd "$(dirname "$0")"
# Sample server folders: the start patches 3, 7 and 12 that Czz_Biz_LoginInfo.GetServerRecentlyVersion reads at
# D:\Erp.Net\StartPatch (under Mono a folder "D:" beside this script), and the static folder /DllStore/.
mkdir -p D:/Erp.Net/StartPatch/3 D:/Erp.Net/StartPatch/7 D:/Erp.Net/StartPatch/12 www/DllStore
answers() { (exec 3<>/dev/tcp/127.0.0.1/80) 2>/dev/null; }
if answers; then echo "RemoteHost: already running"; exit 0; fi
exe=bin/Debug/RemoteHost.exe
[ -f "$exe" ] || { echo "RemoteHost: $exe not built (run: bash build.sh)" >&2; exit 1; }
MONO_IOMAP=all nohup mono "$exe" >/tmp/milaria-remotehost.log 2>&1 </dev/null &
for i in $(seq 1 60); do
  if answers; then echo "RemoteHost: listening on 127.0.0.1:80"; exit 0; fi
  sleep 0.5
done
echo "RemoteHost: did not start; see /tmp/milaria-remotehost.log" >&2
cat /tmp/milaria-remotehost.log >&2
exit 1
