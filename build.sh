#!/usr/bin/env bash
# Builds every part that builds and runs all the tests under mono (see README.md).
set -euo pipefail
cd "$(dirname "$0")"
for proj in GpFirmwareInfo/src/GpFirmwareInfo.vbproj GpFirmwareInfo/Tests/GpFirmwareInfo.Tests.vbproj \
            ObvaTra/src/ObvaTra.vbproj ObvaTra/Tests/ObvaTra.Tests.vbproj; do
  dotnet build -nologo -v q "$proj"
done
# The native stand-ins for hid.dll and user32.dll go beside ObvaTra.exe.
for out in ObvaTra/src/bin/Debug/net48 ObvaTra/Tests/bin/Debug/net48; do
  gcc -shared -fPIC -o "$out/libhid.so" stubs/native/winapi.c
  gcc -shared -fPIC -o "$out/libuser32.so" stubs/native/winapi.c
done
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
tests=(GpFirmwareInfo/Tests/bin/Debug/net48/GpFirmwareInfo.Tests.dll ObvaTra/Tests/bin/Debug/net48/ObvaTra.Tests.dll)
run() { if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a "$@"; fi; }
# The tests run with a home of their own, so that Mono's file dialog settings (~/.mono) left by
# other runs, such as a last folder that is gone, don't reach them.
home=$(mktemp -d)
set +e
HOME="$home" run mono "$runner" "${tests[@]}" -noshadow | tee /tmp/xunit-summary.$$
rc=${PIPESTATUS[0]}
set -e
rm -rf "$home"
read -r total errors failed skipped < <(sed -nE 's/.*Total: *([0-9]+), Errors: *([0-9]+), Failed: *([0-9]+), Skipped: *([0-9]+).*/\1 \2 \3 \4/p' /tmp/xunit-summary.$$ |
  awk '{t+=$1; e+=$2; f+=$3; s+=$4} END {print t+0, e+0, f+0, s+0}')
rm -f /tmp/xunit-summary.$$
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
exit "$rc"
