#!/usr/bin/env bash
# Builds the library, the program and both test projects, then runs the two test assemblies
# under Mono in a virtual X display and prints one closing line "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
dotnet build Teldalor.sln -nologo -v q -clp:ErrorsOnly || exit 1
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
export MONO_IOMAP=all
passed=0; failed=0; status=0
for t in tests/TeldaLorPcLink.Tests/bin/Debug/net48/TeldaLorPcLink.Tests.dll tests/Teldalor.Tests/bin/Debug/net48/Teldalor.Tests.dll; do
  # The runner sits beside the tests (Application.StartupPath is the tests' folder) and runs them
  # in its own AppDomain (so Application.ProductVersion is the same wherever it is read).
  cp "$(dirname "$runner")"/xunit.console.exe* "$(dirname "$runner")"/xunit.runner.*.dll "$(dirname "$t")"/
  # libptymodem.so (library tests) lets Mono's SerialPort open a pseudo-terminal; a message box
  # left open would wait forever, so each run has a time limit.
  out=$(cd "$(dirname "$t")" && LD_PRELOAD=$([ -f libptymodem.so ] && echo "$PWD/libptymodem.so") \
    timeout 1500 xvfb-run -a mono xunit.console.exe "$(basename "$t")" -noshadow -noappdomain 2>&1); rc=$?
  echo "$out"
  [ $rc -ne 0 ] && status=1
  line=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" | tail -1)
  [ -z "$line" ] && { status=1; continue; }
  total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  fails=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + total - fails - skipped)); failed=$((failed + fails + errors))
done
echo "$passed passed, $failed failed"
[ $failed -eq 0 ] && exit $status || exit 1
