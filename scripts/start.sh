#!/bin/bash
# Builds SalesPacking MES, starts its services (scripts/setup.sh) and opens the program under Xvfb.
# Set DISPLAY to use an existing X server instead.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
dotnet build src/SalesPackingMESAPIProject.vbproj -nologo -v q
export MONO_IOMAP=all MONO_CONFIG=/tmp/scale-mono.config
if [ -n "$DISPLAY" ]; then
    exec mono src/bin/Debug/net48/SalesPackingMESAPIProject.exe
fi
exec xvfb-run -a -s "-screen 0 1920x1080x24" mono src/bin/Debug/net48/SalesPackingMESAPIProject.exe
