#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests with Mono under X (Xvfb when there is no display).
set -e
cd "$(dirname "$0")"
bash setup.sh tests/Ramp9Lite.Tests.vbproj
if [ -z "$DISPLAY" ]; then
  Xvfb :97 -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb' EXIT
  export DISPLAY=:97
  sleep 1
fi
export MONO_BROWSER_ENGINE=webkit MONO_IOMAP=all APPDATA="$(mktemp -d)"
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
set +e
mono "$runner" tests/bin/Debug/net48/Ramp9Lite.Tests.dll -noshadow | tee /tmp/ramp9-tests.log
rc=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' /tmp/ramp9-tests.log |
  awk '{ print $1-$2-$3-$4 " passed, " $2+$3 " failed, " $4 " skipped" }'
exit $rc
