#!/usr/bin/env bash
# Builds the solution and runs the tests against the local MariaDB; ends with "N passed, N failed".
set -eu
cd "$(dirname "$0")"
bash db/up.sh
dotnet build DORVANEX.slnx -c Release -nologo -v q
export MONO_IOMAP=all
set +e
xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe tests/bin/Release/net48/Tests.dll "$@" | tee /tmp/dorvanex-tests.log
rc=${PIPESTATUS[0]}
set -e
grep -E "Total: [0-9]+" /tmp/dorvanex-tests.log | tail -1 | sed -E 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/\1 \2 \3 \4/' |
  { read t e f s; echo "$((t - e - f - s)) passed, $((f + e)) failed, $s skipped"; }
exit $rc
