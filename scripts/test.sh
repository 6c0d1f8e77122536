#!/bin/bash
# Builds every part and runs the tests under Mono (xunit.runner.console 2.9.3),
# after installing what is missing and starting MariaDB (scripts/setup.sh).
set -e -o pipefail
cd "$(dirname "$0")/.."
bash scripts/setup.sh
export MONO_IOMAP=all
dotnet build GestionaleSemplice.slnx -nologo -v q -clp:ErrorsOnly
RUNNER=$(ls -d ${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
pass=0; fail=0
# Each test class runs in a process of its own: the forms and jobs under test leave threads
# (schedulers, timers) that would otherwise stop the runner from unloading the tests.
for dll in $(ls tests/*/bin/Debug/net48/*.Tests.dll); do
  ns=$(basename "$dll" .dll)
  for cls in $(grep -rhoE "^\s*(Public|public) [Cc]lass [A-Za-z0-9_]+Tests\b" "tests/$ns" | awk '{print $3}' | sort -u); do
    out=$(mktemp)
    xvfb-run -a timeout 300 mono "$RUNNER" "$dll" -noshadow -parallel none -verbose -class "$ns.$cls" 2>&1 | tee "$out" || true
    t=$(grep -oE "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" "$out" | tail -1 || true)
    if [ -n "$t" ]; then
      n=$(echo "$t" | sed -E 's/Total: ([0-9]+).*/\1/'); f=$(echo "$t" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
      e=$(echo "$t" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
    elif grep -q "^  Finished:" "$out"; then
      # Every test ran, but Mono hung unloading them (a timer thread aborted mid-sort) until
      # the timeout: count the tests from the runner's own lines.
      n=$(grep -c "\[FINISHED\]" "$out" || true); f=$(grep -c "\[FAIL\]" "$out" || true); e=0
    else
      n=0; f=0; e=1
    fi
    pass=$((pass + n - f)); fail=$((fail + f + e))
    rm -f "$out"
  done
done
echo "$pass passed, $fail failed"
[ $fail -eq 0 ]
