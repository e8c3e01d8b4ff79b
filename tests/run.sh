#!/usr/bin/env bash
# Installs what is missing, builds the program and its tests, and runs the tests under Mono and
# Xvfb. Prints a closing line "N passed, N failed" and exits non-zero when a test fails.
set -uo pipefail
cd "$(dirname "$0")/.."
root=$(pwd)
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v xvfb-run >/dev/null || need="$need xvfb"
command -v xauth >/dev/null || need="$need xauth"
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null || exit 1
fi
dotnet build tests/NorraNix.Tests/NorraNix.Tests.vbproj -nologo -v q || exit 1
runner=$(ls "$HOME"/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
# Mono keeps the registry under $HOME/.mono and the program writes its trial file under its
# working folder, so each run gets a fresh home and a fresh folder that links to DataBase\.
work=$(mktemp -d)
ln -s "$root/src/DataBase" "$work/DataBase"
ln -s "$root/src/DataBase" "$work/Database"
cd "$work"
HOME="$work" NORRANIX_WORK="$work" MONO_IOMAP=all timeout "${TEST_TIMEOUT:-1500}" xvfb-run -a -s "-screen 0 1400x1000x24" \
  mono "$runner" "$root/tests/NorraNix.Tests/bin/Debug/net48/NorraNix.Tests.dll" -parallel none -noshadow \
  -xml "$work/results.xml" 2>&1 | tee "$work/out.txt"
rc=${PIPESTATUS[0]}
total=$(grep -o 'total="[0-9]*"' "$work/results.xml" 2>/dev/null | head -1 | grep -o '[0-9]*')
failed=$(grep -o 'failed="[0-9]*"' "$work/results.xml" 2>/dev/null | head -1 | grep -o '[0-9]*')
errors=$(grep -o 'errors="[0-9]*"' "$work/results.xml" 2>/dev/null | head -1 | grep -o '[0-9]*')
skipped=$(grep -o 'skipped="[0-9]*"' "$work/results.xml" 2>/dev/null | head -1 | grep -o '[0-9]*')
if [ -z "$total" ]; then
  echo "0 passed, 1 failed"
  exit 1
fi
passed=$((total - failed - skipped))
echo "$passed passed, $((failed + errors)) failed"
# The results are judged from the XML report: Mono may still time out finalizing the runner's
# domain after the report is written (exit code $rc then).
[ "$total" -gt 0 ] && [ "$((failed + errors))" -eq 0 ]
