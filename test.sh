#!/usr/bin/env bash
# Builds the site and its tests, then runs the tests under Mono; they start the site as start.sh does.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/App.vbproj -nologo -v quiet
dotnet build tests/Tests.vbproj -nologo -v quiet
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
mkdir -p .run
status=0
mono "$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" tests/bin/Tests.dll -xml .run/results.xml || status=$?
sed -n 's/.*<assembly .* passed="\([0-9]*\)" failed="\([0-9]*\)".*/\1 passed, \2 failed/p' .run/results.xml
exit $status
