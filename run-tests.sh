#!/usr/bin/env bash
# Builds every part and runs every test project under Mono (Xvfb for the windows).
set -e
cd "$(dirname "$0")"
dotnet build Catapult.slnx
export MONO_IOMAP=all PATH="$PWD/stubs/bin:$PATH"
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
# the local FTP server for the upload tests (loopback only)
mkdir -p /tmp/catapult-ftp
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -w -u catapult -P catapult-test -d /tmp/catapult-ftp >/dev/null 2>&1 &
ftp=$!
trap 'kill $ftp 2>/dev/null' EXIT
for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null && break; sleep 0.2; done
run() { xvfb-run -a mono "$runner" "$@" -parallel none; }
run tests/LibTests/bin/Debug/net48/LibTests.dll
run tests/LauncherTests/bin/Debug/net48/LauncherTests.dll
# Mono's WinForms takes windows on one thread a process: each test class of the App runs in a process of its own.
for c in CarCostTests PersInvTests ImageDialogTests LibraryClassTests; do
  run tests/AppTests/bin/Debug/net48/AppTests.dll -class $c
done
