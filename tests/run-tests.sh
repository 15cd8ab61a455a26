#!/usr/bin/env bash
# Builds and runs the tests under Mono and Xvfb; needs the services of `bash run.sh services`.
# Ends with 'N passed, N failed' and exits non-zero when a test fails.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build -nologo -v q tests/ZalreTec.Tests/ZalreTec.Tests.vbproj || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
cd tests/ZalreTec.Tests/bin/Debug
rm -f results.xml
timeout 1800 xvfb-run -a -s "-screen 0 1920x1200x24" mono "$runner" ZalreTec.Tests.exe -noshadow -parallel none -xml results.xml
rc=$?
[ -f results.xml ] || { echo "0 passed, 1 failed"; exit 1; }
count() { grep -o "<assembly [^>]*" results.xml | grep -o " $1=\"[0-9]*\"" | head -1 | grep -o "[0-9]*"; }
passed=$(count passed); failed=$(count failed); errors=$(grep -c "<error " results.xml)
echo "$passed passed, $((failed + errors)) failed"
[ "$rc" -eq 0 ] && [ "$failed" -eq 0 ] && [ "$errors" -eq 0 ]
