#!/usr/bin/env bash
# Builds every part and runs every test project under Mono (Xvfb for the windows).
set -e
cd "$(dirname "$0")"
dotnet build Catapult.slnx
export MONO_IOMAP=all PATH="$PWD/stubs/bin:$PATH"
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
for t in tests/*/bin/Debug/net48/*Tests.dll; do
  [ -f "$t" ] && xvfb-run -a mono "$runner" "$t" -parallel none
done
