#!/usr/bin/env bash
# Builds every part that builds and runs all the tests under mono (see README.md).
set -euo pipefail
cd "$(dirname "$0")"
for proj in 001_GpFirmwareInfo/src/GpFirmwareInfo.vbproj 001_GpFirmwareInfo/Tests/GpFirmwareInfo.Tests.vbproj \
            002_ObvaTra/src/ObvaTra.vbproj; do
  dotnet build -nologo -v q "$proj"
done
# The native stand-ins for hid.dll and user32.dll go beside ObvaTra.exe.
out=002_ObvaTra/src/bin/Debug/net48
gcc -shared -fPIC -o "$out/libhid.so" stubs/native/winapi.c
gcc -shared -fPIC -o "$out/libuser32.so" stubs/native/winapi.c
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
tests=(001_GpFirmwareInfo/Tests/bin/Debug/net48/GpFirmwareInfo.Tests.dll)
run() { if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a "$@"; fi; }
set +e
run mono "$runner" "${tests[@]}" -noshadow | tee /tmp/xunit-summary.$$
rc=${PIPESTATUS[0]}
set -e
line=$(grep -E 'Total: [0-9]+' /tmp/xunit-summary.$$ | tail -n 1)
rm -f /tmp/xunit-summary.$$
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line")
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
exit "$rc"
