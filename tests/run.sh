#!/usr/bin/env bash
# Builds the program, the Word stand-in and the tests, then runs the tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build -nologo -v q tests/ThesesAssistDrawerWord.Tests.vbproj
# The web server stand-in, which the licence tests start on a free port of 127.0.0.1.
dotnet build -nologo -v q stubs/TadServer/TadServer.vbproj
pkgs=$(dotnet nuget locals global-packages --list | sed 's/^[^:]*: *//')
export MONO_IOMAP=all
# A fresh home, so the program's settings (mru.dat) start as on a first start.
export HOME=$(mktemp -d) XDG_CONFIG_HOME=
# The runner sits beside the program, so Application.StartupPath finds mru.dat and Photos as a start does.
bin=tests/bin/Debug/net48
cp -n "$pkgs"/xunit.runner.console/2.9.3/tools/net48/* "$bin"/
out=$(mktemp)
set +e
# A test left waiting on a dialog must not hold CI: the whole run is bounded.
timeout 1200 xvfb-run -a mono "$bin/xunit.console.exe" "$bin/ThesesAssistDrawerWord.Tests.dll" -noappdomain -parallel none -verbose "$@" 2>&1 | tee "$out"
rc=${PIPESTATUS[0]}
set -e
total=$(grep -oP 'Total: \K[0-9]+' "$out" | tail -1 || true)
failed=$(grep -oP 'Failed: \K[0-9]+' "$out" | tail -1 || true)
errors=$(grep -oP 'Errors: \K[0-9]+' "$out" | tail -1 || true)
if [ -n "$total" ]; then echo "$((total - failed)) passed, $((failed + errors)) failed"; fi
exit $rc
