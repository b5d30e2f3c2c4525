#!/usr/bin/env bash
# Builds the solution (net48) and, with "test", runs every test project under Mono and Xvfb.
#   bash build.sh          restore and build
#   bash build.sh test     build, start the stand-ins, run all tests
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Milaria.sln -nologo -v q -clp:ErrorsOnly
if [ "${1:-}" = "test" ]; then
  if [ -x stubs/start ]; then bash stubs/start; fi
  # A window manager on the virtual display: Mono sends SendKeys keys to the window it names active.
  xvfb-run -a bash -c 'openbox >/dev/null 2>&1 & sleep 1; dotnet test Milaria.sln --no-build -nologo'
fi
