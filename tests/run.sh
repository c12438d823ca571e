#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono (needs a display: DISPLAY or xvfb-run).
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/SDMSProcessor.Tests.vbproj -nologo -v q -clp:ErrorsOnly || exit 1
out=tests/bin/Debug/net48
pkgs=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
cp "$pkgs"/xunit.runner.console/2.9.3/tools/net48/* "$out"/
log=$(mktemp)
(cd "$out" && MONO_IOMAP=all timeout 2400 mono xunit.console.exe SDMSProcessor.Tests.dll -parallel none -noshadow) 2>&1 | tee "$log"
sum=$(grep -oE 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' "$log" | tail -1)
[ -n "$sum" ] || { echo "0 passed, 1 failed"; exit 1; }
read -r total errors failed skipped <<<"$(echo "$sum" | grep -oE '[0-9]+' | tr '\n' ' ')"
echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed"
[ $((errors + failed)) -eq 0 ]
