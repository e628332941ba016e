#!/bin/bash
# Starts SalesPeriod against the stand-in web service and alert server (stubs/SalesPeriodStandIn),
# all on this machine: the program on $DISPLAY, or under Xvfb when there is none. The stand-in runs
# in the foreground and takes its operator commands here (alert, source, trigger, list); Ctrl+C
# ends both.
set -e
cd "$(dirname "$0")"
dotnet build SalesPeriod.sln -c Release -nologo -v q
export MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then
  mono 002_SalesPeriod/src/bin/Release/net48/SalesPeriod.exe &
else
  xvfb-run -a -s "-screen 0 1280x900x24" mono 002_SalesPeriod/src/bin/Release/net48/SalesPeriod.exe &
fi
PROGRAM=$!
trap 'kill $PROGRAM 2>/dev/null' EXIT
dotnet stubs/SalesPeriodStandIn/bin/Release/net10.0/SalesPeriodStandIn.dll
