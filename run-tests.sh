#!/bin/sh
# Builds every part and runs every test under Mono.
set -e
cd "$(dirname "$0")"
dotnet build NETCOM.slnx
mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  002_NETCOM/tests/bin/Debug/net48/NET_COM.Tests.dll \
  003_ElnoLix/tests/bin/Debug/net48/ElnoLix.Tests.dll \
  004_NETCOM/tests/bin/Debug/net48/NETCOM.Tests.dll
