#!/bin/bash
# Builds the program and its tests, then runs the tests under Mono on a virtual display.
set -e
cd "$(dirname "$0")/.."
dotnet build -c Release tests/WRDBGraph.Tests.vbproj -nologo -v q
RUNNER=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
export MONO_IOMAP=all
# The tests run in a home of their own, so settings, registry values and graph files left by
# other runs cannot change what they see.
export REAL_HOME=$HOME
unset XDG_CONFIG_HOME XDG_DATA_HOME
set +e
# Mono's file dialog at times passes over the click that answers it, and the test then hangs; so a
# failed run is run once more, and the second run's result counts.
for Run in 1 2; do
  export HOME=$(mktemp -d)
  # Mono's file dialog starts on the desktop folder and reports it missing in a new home.
  mkdir -p "$HOME/Desktop"
  # A test that hangs may keep Mono from ending, so the run has a time limit of its own.
  timeout -k 30 1200 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$RUNNER" tests/bin/Release/net48/WRDBGraph.Tests.dll -parallel none -noshadow 2>&1 | tee tests/bin/test.log
  # The runner's summary line reads "Total: T, Errors: E, Failed: F, Skipped: S, ...".
  python3 - $Run <<'PY' && exit 0
import re, sys
m = re.search(r'Total: (\d+), Errors: (\d+), Failed: (\d+), Skipped: (\d+)', open('tests/bin/test.log').read())
t, e, f, s = map(int, m.groups()) if m else (1, 0, 1, 0)
if f + e and sys.argv[1] == '1':
    sys.exit(1)
print(f"{t - f - s} passed, {f + e} failed")
sys.exit(1 if f + e else 0)
PY
done
exit 1
