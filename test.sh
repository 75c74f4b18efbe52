#!/usr/bin/env bash
# Builds both programs and runs the tests under Mono, on a virtual display.
set -e
cd "$(dirname "$0")"
dotnet build src2
dotnet build tests
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
xvfb-run -a mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Debug/net48/ConfiguratorTests.dll -parallel none
