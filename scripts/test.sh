#!/bin/bash
# Starts the services (scripts/setup.sh), builds the program and its tests and runs all tests under
# Xvfb; arguments go to the xunit console (e.g. -class SalesPackingTests.OrderTests). Ends with the
# line "N passed, N failed".
cd "$(dirname "$0")/.."
# no build servers left running after the tests
export MSBUILDDISABLENODEREUSE=1 DOTNET_CLI_USE_MSBUILD_SERVER=0 UseSharedCompilation=false
bash scripts/setup.sh || exit 1
dotnet build tests/SalesPackingTests.vbproj -nologo -v q || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
export MONO_IOMAP=all MONO_CONFIG=/tmp/scale-mono.config
rm -f tests/bin/results.xml
# the tests run in the runner's own domain (Mono may crash unloading a test domain after Windows
# Forms), so a copy of the runner carries the program's settings (App.config) as its config
mkdir -p tests/bin/runner
cp "$packages"/xunit.runner.console/2.9.3/tools/net472/* tests/bin/runner/
cp src/App.config tests/bin/runner/xunit.console.exe.config
xvfb-run -a -s "-screen 0 1920x1080x24" mono tests/bin/runner/xunit.console.exe \
    tests/bin/Debug/net48/SalesPackingTests.dll -parallel none -noappdomain -xml tests/bin/results.xml "$@"
summary=$(grep -o '<assembly [^>]*>' tests/bin/results.xml 2>/dev/null)
passed=$(echo "$summary" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*')
failed=$(echo "$summary" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*')
echo "${passed:-0} passed, ${failed:-0} failed"
# judged by the results the runner wrote: Mono's Windows Forms may still throw from a finalizer
# while the runner exits after writing them
[ -n "$passed" ] && [ "$passed" != 0 ] && [ "$failed" = 0 ]
