#!/bin/bash
# Builds xCore, stubs and ObdeRo, then runs every test under Mono (window tests under Xvfb).
# Ends with one line: "N passed, N failed".
set -o pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build tests/xCore.Tests/xCore.Tests.vbproj -nologo -v q || exit 1
dotnet build tests/ObdeRo.Tests/ObdeRo.Tests.csproj -nologo -v q || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
passed=0; failed=0
for t in tests/xCore.Tests/bin/Debug/xCore.Tests.dll tests/ObdeRo.Tests/bin/Debug/ObdeRo.Tests.dll; do
  out=$(cd "$(dirname "$t")" && xvfb-run -a mono "$runner" "$(basename "$t")" -parallel none 2>&1)
  echo "$out"
  line=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" | tail -1)
  if [ -z "$line" ]; then failed=$((failed+1)); continue; fi
  total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  fail=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  skip=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + total - fail - skip)); failed=$((failed + fail + errors))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
