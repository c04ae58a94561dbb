#!/bin/bash
# Builds everything and runs all tests under Mono and Xvfb, with the stand-ins from stubs/.
set -e
cd "$(dirname "$0")"
dotnet build All.slnx -nologo -v q
export MONO_IOMAP=all MONO_REGISTRY_PATH="$(mktemp -d)" XDG_OPEN_LOG="$(mktemp)" PATH="$PWD/stubs:$PATH"
status=0
for tests in 001_WordMachine/tests/bin/Debug/net48/WordMachine.Tests.exe 002_GlassUI/tests/bin/Debug/net48/GlassUI.Tests.dll; do
  (cd "$(dirname "$tests")" && xvfb-run -a mono xunit.console.exe "$(basename "$tests")" -noshadow) || status=1
done
exit $status
