#!/usr/bin/env bash
# Builds and starts the site (start.sh), then runs the tests against it under Mono.
set -euo pipefail
cd "$(dirname "$0")"
./start.sh
dotnet build tests/Tests.vbproj -c Release -nologo -v q
runner=$(find "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48" -name xunit.console.exe)
set +e
mono "$runner" tests/bin/Release/net48/Tests.dll -noshadow | tee .run/tests.log
status=${PIPESTATUS[0]}
set -e
# The summary as "N passed, N failed".
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' .run/tests.log |
    awk '{ print "Tests: " ($1 - $2 - $3 - $4) " passed, " ($2 + $3) " failed, " $4 " skipped" }'
exit "$status"
