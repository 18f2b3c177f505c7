#!/bin/bash
# Builds xCore, stubs and ObdeRo, then runs every test under Mono (window tests under Xvfb).
# Each ObdeRo test class runs in its own process (the program keeps its state in statics).
# Ends with one line: "N passed, N failed".
set -o pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build tests/xCore.Tests/xCore.Tests.vbproj -nologo -v q || exit 1
dotnet build tests/ObdeRo.Tests/ObdeRo.Tests.csproj -nologo -v q || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
passed=0; failed=0
run() { # dir dll [xunit options]
  local out line total fail errors skip
  out=$(cd "$1" && timeout 600 xvfb-run -a -n $((100 + $$ % 800)) mono "$runner" "$2" -noappdomain -parallel none "${@:3}" 2>&1)
  echo "$out"
  line=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" | tail -1)
  if [ -z "$line" ]; then echo "no result (timed out or crashed): $2 $*"; failed=$((failed+1)); return; fi
  total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  fail=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  skip=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + total - fail - skip)); failed=$((failed + fail + errors))
}
run tests/xCore.Tests/bin/Debug xCore.Tests.dll
for class in $(sed -nE 's/^\s*public class (\w+Tests)\b.*/\1/p' tests/ObdeRo.Tests/*.cs); do
  run tests/ObdeRo.Tests/bin/Debug ObdeRo.Tests.dll -class "ObdeRo.Tests.$class"
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
