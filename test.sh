#!/usr/bin/env bash
# Builds every part (AlriLio.slnx) and runs the tests under Mono, inside Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build AlriLio.slnx -nologo -v q
export MONO_IOMAP=all FONTCONFIG_FILE="$PWD/fonts.conf"
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
cd tests/bin/Debug
status=0
xvfb-run -a mono "$runner" Tests.dll -parallel none -noshadow 2>&1 | tee xunit.log || status=$?
# One closing line in the plain form: N passed, N failed.
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' xunit.log |
  awk '{ print "Tests: " $1 - $2 - $3 - $4 " passed, " $2 + $3 " failed, " $4 " skipped" } END { if (NR == 0) print "Tests: 0 passed, 1 failed" }'
exit $status
