#!/usr/bin/env bash
# Installs what is missing (Mono, Xvfb, gcc), builds every project and stand-in, runs every test
# under Xvfb and ends with the line "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
command -v gcc >/dev/null || need+=(gcc)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null || exit 1
fi
gcc -shared -fPIC -O2 -o stubs/winmm/libwinmm.so stubs/winmm/winmm.c || exit 1
for p in 001_DotNetLib/tests 001_DotNetLib/example 002_infoparser/tests; do
  dotnet build -nologo -v q "$p" || exit 1
done
runner="$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
passed=0 failed=0
for dll in 001_DotNetLib/tests/bin/Debug/net48/DotNetLib.Tests.dll 002_infoparser/tests/bin/Debug/net48/infoparser.Tests.dll; do
  out=$(cd "$(dirname "$dll")" && timeout 900 xvfb-run -a mono "$runner" "$(basename "$dll")" -noshadow 2>&1)
  echo "$out"
  sum=$(grep -oE "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" <<<"$out" | tail -1)
  if [ -z "$sum" ]; then failed=$((failed + 1)); continue; fi
  read -r t e f s <<<"$(grep -oE "[0-9]+" <<<"$sum" | tr '\n' ' ')"
  passed=$((passed + t - f - s)); failed=$((failed + f + e))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
