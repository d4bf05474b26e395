#!/usr/bin/env bash
# Builds the four programs, the stand-ins and the tests into bin/, then runs the tests under Mono
# (on the X display in DISPLAY, :99 when unset) and prints "N passed, N failed".
set -e
cd "$(dirname "$0")"
dotnet build tests/Tests.vbproj -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
# The runner goes beside the programs, so that their Application.StartupPath is bin/ as installed.
cp "$packages"/xunit.runner.console/2.9.3/tools/net48/* bin/
# Windows that a program's worker threads leave undisposed can throw in Mono's finalizer thread,
# which would end the whole run: such exceptions are reported, not fatal.
sed -i 's#<runtime>#<runtime><legacyUnhandledExceptionPolicy enabled="1" />#' bin/xunit.console.exe.config
export HOME=$(mktemp -d) DISPLAY=${DISPLAY:-:99} MONO_IOMAP=all   # a new HOME: the Mono registry starts empty
# The programs are written for a decimal-comma number format, as at their tills: amounts read 12,50.
export LANG=fr_BE.UTF-8
cd bin
set +e
mono xunit.console.exe Tests.dll -noshadow 2>&1 | tee ../test.log
summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' ../test.log | tail -1)
read total errors failed skipped <<< "$(echo "$summary" | grep -o '[0-9]\+' | tr '\n' ' ')"
[ -n "$total" ] || { echo "0 passed, 1 failed"; exit 1; }
echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed"
[ $((errors + failed)) -eq 0 ]
