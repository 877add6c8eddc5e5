#!/usr/bin/env bash
# Builds both programs, the stand-ins in stubs/ and the tests into bin/, then runs the tests under
# Mono on a virtual display of their own.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/JetKTV.Tests.vbproj
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
# Xvfb picks a free display and writes its number once it is ready.
ready=$(mktemp -u)
mkfifo "$ready"
Xvfb -displayfd 3 -screen 0 1920x1080x24 -nolisten tcp 3>"$ready" 2>/dev/null &
trap 'kill $!; rm -f "$ready"' EXIT
read -r display <"$ready"
status=0
DISPLAY=:$display MONO_IOMAP=all mono "$packages/xunit.runner.console/2.9.3/tools/net452/xunit.console.exe" \
    bin/JetKTV.Tests.dll -noshadow -parallel none "$@" | tee bin/tests.log || status=$?
# The summary again as a plain closing line: N passed, N failed.
awk '/Total:/ { gsub(",", ""); print $3 - $5 - $7 - $9 " passed, " $5 + $7 " failed, " $9 " skipped" }' bin/tests.log
exit $status
