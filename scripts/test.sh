#!/bin/bash
# Builds both programs, the stand-ins and the tests, then runs every test under Xvfb.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build stubs/ModbusSlave/ModbusSlave.vbproj -nologo -v q || exit 1
dotnet build tests/Tests.vbproj -nologo -v q || exit 1
if [ -f stubs/ptyshim/ptyshim.c ]; then
  gcc -shared -fPIC -O2 -o stubs/ptyshim/ptyshim.so stubs/ptyshim/ptyshim.c -ldl || exit 1
  export LD_PRELOAD="$PWD/stubs/ptyshim/ptyshim.so"
fi
export MONO_IOMAP=all
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
# Mono at times ends the run without the runner's summary (the X server not yet up, or the test
# domain's finalization timing out after the last test); such a run is made once more.
for attempt in 1 2; do
  xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/Tests.dll -noshadow 2>&1 | tee /tmp/xunit.out | grep -v "gdip_\|^$\|WARNING \*\*"
  summary=$(grep -o "Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*" /tmp/xunit.out | tail -1)
  [ -n "$summary" ] && break
done
if [ -z "$summary" ]; then echo "0 passed, 1 failed"; exit 1; fi
read -r total errors failed skipped <<< "$(echo "$summary" | grep -o "[0-9]*" | tr '\n' ' ')"
passed=$((total - failed - skipped))
echo "$passed passed, $((failed + errors)) failed, $skipped skipped"
[ "$failed" -eq 0 ] && [ "$errors" -eq 0 ] && [ "$total" -gt 0 ]
