#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, installs the stand-ins in the tests' folder and
# runs all tests under Xvfb. Ends with a line "Tests: N passed, N failed, N skipped"; exits 1 when a test fails.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/Tests.vbproj -nologo -v q -clp:ErrorsOnly
work=tests/bin/Debug/net48
bash stubs/install.sh "$work"
cd "$work"
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
status=0
timeout 1800 xvfb-run -a mono "$runner" Tests.dll -noappdomain -nologo | tee xunit.log || status=$?
summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' xunit.log | tail -n 1)
read -r total errors failed skipped <<<"$(echo "$summary" | tr -dc '0-9 ' | tr -s ' ')"
echo "Tests: $((total - errors - failed - skipped)) passed, $((errors + failed)) failed, $skipped skipped"
exit $status
