#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono in a virtual display.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/FSCollectorAdmin.Tests.vbproj -nologo -v q
cd tests/bin/Debug
set +e
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe FSCollectorAdmin.Tests.dll -noappdomain -noshadow 2>&1 | tee test-output.txt
rc=${PIPESTATUS[0]}
set -e
grep -o "Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*" test-output.txt |
  awk -F'[:,] *' '{print $2-$4-$6-$8 " passed, " $4+$6 " failed, " $8 " skipped"}'
exit $rc
