#!/usr/bin/env bash
# Builds every part, then runs each xunit test assembly under Mono and ends with
# "N passed, N failed". Needs an X display (Xvfb) for the Windows Forms tests.
set -u
cd "$(dirname "$0")"
dotnet build Controls.slnx -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
passed=0; failed=0
for dll in $(ls tests/*/bin/Debug/net48/*Tests.dll 2>/dev/null); do
  out=$(mono "$runner" "$dll" -noshadow -parallel none 2>&1)
  echo "$out"
  read t e f s < <(echo "$out" | sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' | tail -n 1)
  if [ -z "${t:-}" ]; then failed=$((failed + 1)); continue; fi
  passed=$((passed + t - e - f - s)); failed=$((failed + e + f))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
