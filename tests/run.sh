#!/bin/sh
# Builds the program, its stand-ins and the tests, then runs the tests under Xvfb with the
# stand-ins for Windows laid out (stubs/windows.sh), and closes on "N passed, N failed".
set -e
cd "$(dirname "$0")/.."
dotnet build tests/ZWPMagick.Tests.vbproj -nologo -v quiet
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
status=0
xvfb-run -a -s "-screen 0 1280x800x24" stubs/windows.sh mono "$runner" tests/bin/Debug/ZWPMagick.Tests.dll -noappdomain -parallel none > tests/bin/output.txt 2>&1 || status=$?
cat tests/bin/output.txt
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\),.*/\1 \2 \3/p' tests/bin/output.txt | {
    read -r total errors failed && echo "$((total - failed)) passed, $((failed + errors)) failed"
}
exit $status
