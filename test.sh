#!/bin/bash
# Installs what is missing, builds, starts the whole site with start.sh, runs the tests against
# it, stops the SMTP server and the web host again, and ends with a line "N passed, N failed".
cd "$(dirname "$0")"
./start.sh || exit 1
dotnet test tests/Tests.vbproj -nologo 2>&1 | tee run/test.log
status=${PIPESTATUS[0]}
./start.sh stop
sed -n 's/.* - Failed: *\([0-9]*\), Passed: *\([0-9]*\),.*/\2 passed, \1 failed/p' run/test.log | tail -1
exit "$status"
