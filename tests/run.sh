#!/usr/bin/env bash
# Builds the gadget and its tests and runs them under Mono with the stand-ins (needs an X display:
# starts Xvfb when DISPLAY is unset). Prints "N passed, N failed" last; exits non-zero on a failure.
set -eu
cd "$(dirname "$0")/.."
. stubs/env.sh
if [ -z "${DISPLAY:-}" ]; then
    Xvfb :97 -screen 0 1280x1024x24 >/dev/null 2>&1 &
    xvfb=$!
    trap 'kill $xvfb' EXIT
    export DISPLAY=:97
    sleep 1
fi
dotnet build tests/part.Tests.vbproj -nologo -v q
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
set +e
timeout 900 mono "$runner" tests/bin/Debug/net48/part.Tests.dll -noshadow -parallel none "$@" 2>&1 | tee /tmp/xunit.out
rc=${PIPESTATUS[0]}
awk '/Total: [0-9]+/ { gsub(",", ""); for (i = 1; i <= NF; i++) { if ($i == "Total:") t = $(i+1); if ($i == "Failed:") f = $(i+1); if ($i == "Errors:") e = $(i+1) } } END { print t - f - e " passed, " f + e " failed" }' /tmp/xunit.out
exit $rc
