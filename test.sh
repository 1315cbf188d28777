#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, and runs the tests under Mono on an X display
# (xvfb-run when none is set). Prints "N passed, N failed" and fails when a test fails.
set -eu
cd "$(dirname "$0")"
dotnet build tests/USMTGUI.Tests.vbproj -c Release -nologo -v q
x=""
[ -n "${DISPLAY:-}" ] || x="xvfb-run -a"
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
log="$(mktemp)"
set +e
LANG=en_US.UTF-8 MONO_IOMAP=all $x mono "$runner" tests/bin/Release/net48/USMTGUI.Tests.dll -noshadow -parallel none | tee "$log"
rc=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" | tail -1 |
  { read -r total errors failed skipped; echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"; }
rm -f "$log"
exit "$rc"
