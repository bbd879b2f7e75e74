#!/usr/bin/env bash
# Builds the program, the library and the tests, then runs all tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build TermEdit.slnx -c Debug -v quiet -nologo
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
export MONO_IOMAP=all
xvfb-run -a mono "$runner" tests/bin/Debug/net48/TermEdit.Tests.dll -parallel none -noshadow "$@"
