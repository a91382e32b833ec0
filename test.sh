#!/usr/bin/env bash
# Builds every part and runs every test under Mono on a virtual display, in the users' locale.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build GalreNo/tests
dotnet build WindowsApplication1/tests
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
LANG=zh_CN.UTF-8 xvfb-run -a mono "$runner" \
  GalreNo/tests/bin/Debug/net48/GalreNo.Tests.dll \
  WindowsApplication1/tests/bin/Debug/net48/WindowsApplication1.Tests.dll
