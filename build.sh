#!/bin/bash
# Builds the three programs, the stand-ins and the tests into out/. With "test", then runs each
# test assembly under Xvfb and fails when any test fails (or hangs).
set -e
cd "$(dirname "$0")"
dotnet build VBSAMPLE.slnx
gcc -shared -fPIC -o out/libNATOC.so stubs/NATOC/NATOC.c -lm
cp out/libNATOC.so out/libwinmm.so
if [ "$1" = test ]; then
  runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.22.0/tools/nunit3-console.exe
  failed=0
  for tests in out/*.Tests.dll; do
    timeout 900 xvfb-run -a mono "$runner" "$tests" --inprocess --work=out || failed=1
  done
  exit $failed
fi
