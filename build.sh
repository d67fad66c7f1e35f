#!/usr/bin/env bash
# Builds every part in order (001 -> 002 -> 004 -> 003, then the tests) and runs the tests under Mono,
# on an Xvfb display (the grid tests make Windows Forms controls).
set -eo pipefail
cd "$(dirname "$0")"
projects=(
  001_NORLARELFramework/src/NORLARELFramework.vbproj
  002_NORLAREL/src/NORLAREL.vbproj
  stubs/FideServer/FideServer.vbproj
  004_NORLARELPapi/src/NORLARELPapi.vbproj
  003_Papi/src/Papi.vbproj
  tests/Papi.Tests.vbproj
)
for p in "${projects[@]}"; do
  dotnet build "$p" -nologo -v q -clp:ErrorsOnly
done
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
export MONO_IOMAP=all
out=$(mktemp)
set +e
xvfb-run -a mono "$runner" tests/bin/Debug/Papi.Tests.dll -noappdomain -parallel none 2>&1 | tee "$out"
rc=${PIPESTATUS[0]}
set -e
# The plain closing line: "N passed, N failed".
awk '/Total: [0-9]+/ { gsub(",", ""); for (i = 1; i <= NF; i++) { if ($i == "Total:") t = $(i+1); if ($i == "Failed:") f = $(i+1); if ($i == "Errors:") e = $(i+1) } }
     END { print (t - f) " passed, " (f + e) " failed" }' "$out"
exit $rc
