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
  # Mono's test host now and then crashes ("Test host process crashed", "free(): invalid next size"), mostly as it
  # unloads the test domain, a fault of the runtime: such a run is repeated once.
  xvfb-run -a bash -c 'openbox >/dev/null 2>&1 & sleep 1
    dotnet test Milaria.sln --no-build -nologo 2>&1 | tee /tmp/milaria-test.log; rc=${PIPESTATUS[0]}
    if [ "$rc" -ne 0 ] && grep -q "Test host process crashed" /tmp/milaria-test.log; then
      echo "build.sh: the test host crashed; running the tests once more"
      dotnet test Milaria.sln --no-build -nologo; rc=$?
    fi
    exit "$rc"'
fi
