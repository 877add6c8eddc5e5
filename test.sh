#!/usr/bin/env bash
# Builds both programs, the stand-ins in stubs/ and the tests into bin/, then runs the tests under
# Mono with a virtual display.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/JetKTV.Tests.vbproj
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
MONO_IOMAP=all xvfb-run -a mono "$packages/xunit.runner.console/2.9.3/tools/net452/xunit.console.exe" \
    bin/JetKTV.Tests.dll -noshadow -parallel none "$@"
