#!/bin/bash
# The test command: installs what is missing, starts MariaDB and the stand-ins, builds, runs the xunit tests
# under Mono + Xvfb. The tests use their own database (LORLETIA_TEST_DB, default lorletia_test).
set -e
cd "$(dirname "$0")/.."
scripts/setup.sh
scripts/stubs.sh
dotnet build tests/Lorletia.Tests/Lorletia.Tests.vbproj -nologo -v q
xvfb-run -a -s "-screen 0 1366x768x24" mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
  tests/Lorletia.Tests/bin/Debug/net48/Lorletia.Tests.dll -noshadow "$@"
