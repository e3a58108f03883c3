#!/bin/bash
# Builds every part of the suite (the native stand-in, then the solution) and runs all tests
# under Mono and Xvfb. Exits non-zero when the build or any test fails.
set -e
cd "$(dirname "$0")"
make -C stubs/tifftek2
dotnet build Enterprise.slnx
# Mono's file dialogs fall back to ~/Desktop and stop with a message when it is missing.
mkdir -p "$HOME/Desktop"
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
failed=0
for tests in tests/*.Tests; do
    name=$(basename "$tests")
    (cd "$tests/bin/Debug/net48" && MONO_IOMAP=all timeout 1200 xvfb-run -a mono "$runner" "$name.dll" -noshadow) || failed=1
done
exit $failed
