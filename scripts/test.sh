#!/bin/bash
# The test command: installs what is missing, starts MariaDB and the stand-ins, builds, runs the xunit tests
# under Mono + Xvfb. The tests use their own database (LORLETIA_TEST_DB, default lorletia_test).
set -e
cd "$(dirname "$0")/.."
scripts/setup.sh
scripts/stubs.sh
# The desktop's opener: Process.Start hands addresses and files to xdg-open, which hands them to BROWSER, its stand-in.
export BROWSER="mono $PWD/stubs/Hosts/bin/LorletiaHosts.exe abrir /tmp/lorletia-stubs"
dotnet build tests/Lorletia.Tests/Lorletia.Tests.vbproj -nologo -v q
xvfb-run -a -s "-screen 0 1366x768x24" mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
  tests/Lorletia.Tests/bin/Debug/net48/Lorletia.Tests.dll -noshadow "$@"
