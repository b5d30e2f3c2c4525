#!/usr/bin/env bash
# LoginWin's start step: puts the settings that ship (settings/Login: ConSrInfo.jsx, SelAddr.jsx, Login.ver) in
# /Milaria-ERP3/Login/ (%ProgramFiles%\Milaria-ERP3\Login under Mono) where they are not there yet, copies the
# ReStartAgent.exe stand-in beside them, and makes the IIS stand-in's /Download/InstallFile.zip
# (stubs/RemoteHost/www/Download/) from the built UpdateProcessor.exe stand-in. Safe to run again.
set -euo pipefail
cd "$(dirname "$0")/../.."
login=/Milaria-ERP3/Login
agent=stubs/ReStartAgent/bin/Debug/ReStartAgent.exe
updater=stubs/UpdateProcessor/bin/Debug/UpdateProcessor.exe
for f in "$agent" "$updater"; do
  [ -f "$f" ] || { echo "LoginWin: $f not built (run: bash build.sh)" >&2; exit 1; }
done
mkdir -p "$login"
for f in settings/Login/*; do
  [ -e "$login/$(basename "$f")" ] || cp "$f" "$login/"
done
cp "$agent" "$login/"
python3 - "$updater" stubs/RemoteHost/www/Download/InstallFile.zip <<'EOF'
import sys, zipfile
with zipfile.ZipFile(sys.argv[2], 'w', zipfile.ZIP_DEFLATED) as z:
    z.write(sys.argv[1], 'UpdateProcessor.exe')
EOF
echo "LoginWin: settings in $login, InstallFile.zip ready"
