#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono (needs a display: DISPLAY or
# xvfb-run). Each test class runs in a process of its own, as the program's state is global.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/SDMSProcessor.Tests.vbproj -nologo -v q -clp:ErrorsOnly || exit 1
out=tests/bin/Debug/net48
pkgs=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
cp "$pkgs"/xunit.runner.console/2.9.3/tools/net48/* "$out"/
log=$(mktemp)
passed=0 failed=0
for class in $(sed -n 's/^Public Class \([A-Za-z0-9]*Tests\)\b.*/\1/p' tests/*.vb); do
  (cd "$out" && MONO_IOMAP=all timeout -k 10 900 mono xunit.console.exe SDMSProcessor.Tests.dll -parallel none -noshadow -noappdomain \
    -class "SDMSProcessor.Tests.$class") >"$log" 2>&1
  grep -E '\[FAIL\]|^\s{6}\S' "$log" | grep -v '^\s*at ' | head -40
  sum=$(grep -oE 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' "$log" | tail -1)
  if [ -z "$sum" ]; then echo "$class: no summary"; tail -20 "$log"; failed=$((failed + 1)); continue; fi
  read -r total errors fails skipped <<<"$(echo "$sum" | grep -oE '[0-9]+' | tr '\n' ' ')"
  echo "$class: $sum"
  passed=$((passed + total - errors - fails - skipped)); failed=$((failed + errors + fails))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
