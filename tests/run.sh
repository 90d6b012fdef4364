#!/usr/bin/env bash
# Builds the program, its user32 stand-in and the tests, then runs the tests under Mono with
# xunit's console runner. Starts its own Xvfb when no X display is set. The last line reads
# "N passed, N failed".
set -eu
if [ -z "${DISPLAY:-}" ]; then
    exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0" "$@"
fi
cd "$(dirname "$0")/.."
dotnet build tests/ClipLister.NET.Tests.vbproj -nologo -v q
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
export MONO_IOMAP=all LD_LIBRARY_PATH="$PWD/src/bin/Debug/net48"
set +e
timeout 1500 mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    tests/bin/Debug/net48/ClipLister.NET.Tests.dll -parallel none -noshadow > tests/bin/xunit.log 2>&1
status=$?
cat tests/bin/xunit.log
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' tests/bin/xunit.log |
    { read -r total errors failed skipped || { total=0 errors=1 failed=0 skipped=0; }
      echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed"; }
exit "$status"
