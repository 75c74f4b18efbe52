#!/usr/bin/env bash
# Builds both programs and their tests, then runs the tests under Mono on a virtual display, with a
# registry of their own. Each test project runs in a runner of its own.
set -e
cd "$(dirname "$0")"
dotnet build tests
dotnet build installer-tests
runner=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
export MONO_REGISTRY_PATH=$(mktemp -d)
xvfb-run -a mono "$runner" tests/bin/Debug/net48/ConfiguratorTests.exe -parallel none
xvfb-run -a mono "$runner" installer-tests/bin/Debug/net48/InstallerTests.exe -parallel none
