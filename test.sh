#!/usr/bin/env bash
# Builds both programs (into bin/) and the tests (into bin/Tests/), then runs the tests under Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Tests/Tests.vbproj -nologo -v q
cd bin/Tests
MONO_IOMAP=all xvfb-run -a mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" Tests.dll -noshadow
