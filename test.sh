#!/usr/bin/env bash
# Builds everything and runs the tests under Xvfb. The program keeps its state in modules and in
# its windows, so each test class runs in a test process of its own.
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all VSTEST_CONNECTION_TIMEOUT=120
dotnet build QUARETRO.slnx "$@"
for c in $(grep -ho "^Public Class [A-Za-z]*Tests\b" tests/*.vb | awk '{print $3}'); do
  xvfb-run -a dotnet test tests/Tests.vbproj --no-build --blame-hang-timeout 120s --filter "FullyQualifiedName~Tests.$c." "$@"
done
