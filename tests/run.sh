#!/usr/bin/env bash
# Builds the game, its stand-ins and the tests, then runs the tests under Mono in a virtual
# 240x320 screen (the Smartphone layout). A settings file already in /Windows is kept aside.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/SuDoku.Tests.vbproj
mkdir -p /Windows
if [ -e /Windows/wnset81.sys ]; then
  mv /Windows/wnset81.sys /Windows/wnset81.sys.keep
  trap 'mv /Windows/wnset81.sys.keep /Windows/wnset81.sys' EXIT
fi
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
rc=0
MONO_IOMAP=all xvfb-run -a -s "-screen 0 240x320x24" \
  mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Debug/net48/SuDoku.Tests.dll -noshadow -xml tests/bin/results.xml || rc=$?
rm -f /Windows/wnset81.sys
total=$(grep -o 'total="[0-9]*"' tests/bin/results.xml | head -1 | tr -dc 0-9)
failed=$(grep -o 'failed="[0-9]*"' tests/bin/results.xml | head -1 | tr -dc 0-9)
echo "$((total - failed)) passed, $failed failed"
exit $rc
