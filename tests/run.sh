#!/usr/bin/env bash
# Builds the solution, runs both test assemblies with xunit's console runner under mono and
# xvfb-run, and ends with one line "N passed, N failed". Exits 1 when the build or a test fails.
set -u
cd "$(dirname "$0")/.."
dotnet build HostOffice.slnx -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
passed=0; failed=0
for name in AxEDOffice.Tests HostOffice.Tests; do
  results="tests/$name/bin/results.xml"
  rm -f "$results"
  timeout 900 xvfb-run -a mono "$runner" "tests/$name/bin/Debug/net48/$name.dll" -noshadow -parallel none -xml "$results"
  if [ -f "$results" ]; then
    line=$(grep -o '<assembly [^>]*>' "$results")
    passed=$((passed + $(echo "$line" | sed 's/.* passed="\([0-9]*\)".*/\1/')))
    failed=$((failed + $(echo "$line" | sed 's/.* failed="\([0-9]*\)".*/\1/') + $(echo "$line" | sed 's/.* errors="\([0-9]*\)".*/\1/')))
  else
    failed=$((failed + 1))
  fi
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
