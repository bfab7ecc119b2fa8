#!/usr/bin/env bash
# Builds the program and its tests, then runs every test under Mono on a display from Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build JetKTVConfig.Tests.vbproj -nologo -v q
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
set +e
xvfb-run -a env MONO_IOMAP=all mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    bin/Debug/net48/JetKTVConfig.Tests.dll -parallel none -noshadow | tee test-output.txt
status=${PIPESTATUS[0]}
set -e
# The summary line "Total: T, Errors: E, Failed: F, Skipped: S" as "N passed, N failed".
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' test-output.txt |
    awk '{ print "xunit: " $1 - $2 - $3 - $4 " passed, " $2 + $3 " failed, " $4 " skipped" }'
rm -f test-output.txt
exit "$status"
