#!/bin/bash
# Starts the example host with the report screen on the current display, passing on its arguments,
# e.g. ./start.sh "CHANNEL=HR;CHANNEL_CANBE_CHANGED=True;CHANNEL_CANBE_BROWSED=True"
set -e
cd "$(dirname "$0")"
[ -f host/bin/Debug/net48/Host.exe ] || dotnet build host
[ -f stubs/wsSalsummary/bin/wsSalsummary.dll ] || dotnet build stubs/wsSalsummary
stubs/wsSalsummary/service.sh start
MONO_IOMAP=all exec mono host/bin/Debug/net48/Host.exe "$@"
