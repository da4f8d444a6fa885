#!/usr/bin/env bash
# The test command: installs what is missing (mono, Xvfb), builds the program, its stand-ins and the
# tests, and runs the tests under Xvfb with a HOME of their own. Its last line: "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")/.."
missing=""
command -v mono >/dev/null || missing="mono-complete"
command -v xvfb-run >/dev/null || missing="$missing xvfb xauth"
if [ -n "$missing" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null || exit 1
fi
dotnet build tests/QuickPlay22.Tests.vbproj -nologo -v q || exit 1
home=$(mktemp -d)
log="$home/xunit.log"
(cd tests/bin/Debug/net48 && HOME="$home" MONO_IOMAP=all timeout 1500 xvfb-run -a \
  mono xunit.console.exe QuickPlay22.Tests.dll -noappdomain -parallel none) 2>&1 | tee "$log"
status=${PIPESTATUS[0]}
read -r total errors failed skipped < <(sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" | tail -1)
if [ -z "${total:-}" ]; then echo "0 passed, 1 failed"; exit 1; fi
echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed, $skipped skipped"
exit "$status"
