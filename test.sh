#!/usr/bin/env bash
# Restores and builds Backend.sln, then runs every test assembly with xunit.runner.console under mono.
# Exits non-zero when the build or any test fails.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Backend.sln
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: *//')
log=$(mktemp)
set +e
mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  001_ZalteNia/tests/bin/Debug/net48/ZalteNia.Tests.dll \
  002_MellaRio/tests/bin/Debug/net48/MellaRio.Tests.dll \
  003_SKYPECONTACTSLib/tests/bin/Debug/net48/SKYPECONTACTSLib.Tests.dll | tee "$log"
status=${PIPESTATUS[0]}
set -e
# xunit prints "Total: N, Errors: E, Failed: F, Skipped: S" for each assembly; add them up in one line.
sed -n 's/.*Total: *\([0-9]*\), Errors: *\([0-9]*\), Failed: *\([0-9]*\), Skipped: *\([0-9]*\).*/\1 \2 \3 \4/p' "$log" |
  awk '{t+=$1; e+=$2; f+=$3; s+=$4} END{printf "tests: %d passed, %d failed, %d skipped\n", t-e-f-s, e+f, s}'
rm -f "$log"
exit "$status"
