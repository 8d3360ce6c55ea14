#!/bin/bash
# Installs what is missing (Debian), builds, starts the stand-in web service, runs the tests under
# Xvfb with xunit's console runner under Mono, and stops the service if it started it. Fails when a test fails.
set -e
cd "$(dirname "$0")"
for tool in mono fastcgi-mono-server4 nginx xvfb-run curl; do
    command -v $tool > /dev/null || missing=yes
done
if [ -n "$missing" ]; then
    SUDO=$([ "$(id -u)" = 0 ] || echo sudo)
    $SUDO apt-get update
    DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y mono-complete mono-fastcgi-server4 nginx-light xvfb curl
fi
dotnet build host
dotnet build tests
dotnet build stubs/wsSalsummary
stubs/wsSalsummary/service.sh running || trap 'stubs/wsSalsummary/service.sh stop' EXIT
stubs/wsSalsummary/service.sh start
MONO_IOMAP=all xvfb-run -a mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    tests/bin/Debug/net48/HRDPSLRPTWS.Tests.dll -noappdomain
