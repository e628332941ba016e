#!/bin/bash
# Builds both parts and the stand-ins, then runs every test project under Mono. The Visual Basic
# tests run under Xvfb against the stand-in web service and alert server, started here and
# stopped at the end. Exits non-zero when a build or a test fails.
set -e
cd "$(dirname "$0")"
ROOT=$PWD
RUNNER=$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe

dotnet build SalesPeriod.sln -c Release -nologo -v q

mono "$RUNNER" 001_ComponentSpaceProxy/tests/bin/Release/net48/ComponentSpace.Proxy.Tests.dll

# The client tests run in the runner's own application domain: Mono can hang when it unloads a
# domain in which Windows Forms ran.
# The stand-in takes its operator commands on standard input; the tests write theirs into this
# pipe. The user settings and the registry that the tests change live in a home of their own.
WORK=$(mktemp -d)
mkfifo "$WORK/commands"
dotnet stubs/SalesPeriodStandIn/bin/Release/net10.0/SalesPeriodStandIn.dll < "$WORK/commands" > "$WORK/standin.log" 2>&1 &
STANDIN=$!
exec 3> "$WORK/commands"
# The SOCKS 5 proxy that the channel test signs in through.
microsocks -i 127.0.0.1 -p 11081 -u proxyuser -P proxypass > "$WORK/microsocks.log" 2>&1 &
PROXY=$!
trap 'exec 3>&-; kill $STANDIN $PROXY 2>/dev/null; rm -rf "$WORK"' EXIT
for i in $(seq 50); do
  (echo > /dev/tcp/127.0.0.1/8732) 2>/dev/null && break
  sleep 0.2
done

mkdir "$WORK/home"
HOME="$WORK/home" SALESPERIOD_STANDIN_COMMANDS="$WORK/commands" SALESPERIOD_STANDIN_LOG="$WORK/standin.log" MONO_IOMAP=all \
  xvfb-run -a mono "$RUNNER" 002_SalesPeriod/tests/bin/Release/net48/SalesPeriod.Tests.dll -noappdomain
