#!/usr/bin/env bash
# Builds every part of the suite and runs all test projects under Mono inside Xvfb.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all windir=/tmp SystemDrive=/ PATH="$PWD/stubs:$PATH"
for p in */src/*.*proj */example/*.*proj */tests/*.Tests.*proj; do
  [ -f "$p" ] || continue
  dotnet build "$p" -nologo -v q -clp:ErrorsOnly || { echo "build failed: $p"; exit 1; }
done
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
passed=0; failed=0; rc=0
for p in */tests/*.Tests.*proj; do
  dll="$(dirname "$p")/bin/Debug/net48/$(basename "${p%.*}").dll"
  out=$(xvfb-run -a mono "$runner" "$dll" -noshadow -parallel none 2>&1) || rc=1
  echo "$out"
  line=$(echo "$out" | grep -E 'Total: [0-9]+' | tail -n 1)
  [ -n "$line" ] || { rc=1; continue; }
  t=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  f=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  e=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  s=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + t - f - s)); failed=$((failed + f + e))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ] && exit $rc
exit 1
