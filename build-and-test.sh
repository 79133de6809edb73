#!/usr/bin/env bash
# Builds both parts (and the stand-ins they reference) and runs the NUnit tests under Xvfb.
set -uo pipefail
cd "$(dirname "$0")"
export LANG=it_IT.UTF-8 MONO_IOMAP=all
# The program finds its temporary folder in the variables "temp" and "Temp", as on Windows.
export temp="${TMPDIR:-/tmp}" Temp="${TMPDIR:-/tmp}"
dotnet build 001_LorreNor/tests/LorreNor.Tests.vbproj -nologo -v q || exit 1
pkgs=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$pkgs/nunit.consolerunner/3.16.3/tools/nunit3-console.exe"
out=$(mktemp -d)
xvfb-run -a mono "$runner" 001_LorreNor/tests/bin/Debug/LorreNor.Tests.dll --noresult --work="$out" --inprocess --timeout=180000 "$@" 2>&1 | tee "$out/console.txt"
status=${PIPESTATUS[0]}
summary=$(grep -m1 "Test Count:" "$out/console.txt")
passed=$(echo "$summary" | sed -n 's/.*Passed: \([0-9]*\).*/\1/p')
failed=$(echo "$summary" | sed -n 's/.*Failed: \([0-9]*\).*/\1/p')
echo "${passed:-0} passed, ${failed:-0} failed"
[ "$status" -eq 0 ] && [ -n "$summary" ]
