#!/bin/bash
# Loads a fresh test database, builds the tests and runs them under Xvfb.
set -e
cd "$(dirname "$0")/.."
bash setup.sh bincard_test
mariadb -e 'DROP DATABASE bincard_test; CREATE DATABASE bincard_test'
cat src/schema.sql tests/data.sql | mariadb bincard_test
dotnet build tests -c Release -v q -nologo -clp:ErrorsOnly
RUNNER="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
set +e
# A window manager makes the form the active window, which SendKeys sends to.
MONO_IOMAP=all xvfb-run -a bash -c "openbox >/dev/null 2>&1 & sleep 1; mono '$RUNNER' tests/bin/Release/net48/MODICBINCARD.Tests.dll -parallel none -noshadow" 2>&1 | tee /tmp/bincard-tests.log
rc=${PIPESTATUS[0]}
grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' /tmp/bincard-tests.log | tail -1 |
    awk -F'[:,] *' '{ print $2 - $4 - $6 - $8 " passed, " $4 + $6 " failed, " $8 " skipped" }'
exit $rc
