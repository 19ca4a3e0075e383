#!/usr/bin/env bash
# Builds the program, the KX3 stand-in and the tests, then runs the tests under Xvfb with Mono.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/Terminal.Tests.vbproj -nologo -v quiet
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
results=tests/bin/results.xml
rm -f "$results"
export MONO_IOMAP=all
status=0
xvfb-run -a -s "-screen 0 1024x768x24" \
  mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Debug/net48/Terminal.Tests.dll -parallel none -noshadow -appdomains denied -xml "$results" "$@" |
  awk '{ print } /Total: [0-9]+, Errors:/ { gsub(",", ""); printf "%d passed, %d failed\n", $3 - $5 - $7 - $9, $5 + $7 }' ||
  status=$?
# Mono's libgdiplus can abort while finalizing fonts as the runner shuts down, after every result
# is written; the results stand then. Any other failure, or no results, fails the run.
if [ "$status" -ne 0 ]; then
  grep -Eq '<assembly [^>]* passed="[1-9][0-9]*" failed="0" [^>]*errors="0"' "$results" 2>/dev/null || exit "$status"
  echo "Mono exited with $status after writing the results above."
fi
