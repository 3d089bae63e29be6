#!/bin/sh
# Builds all programs and tests, then runs each test assembly in a runner of its own (Mono
# crashes when one runner loads the second). The tests need an X display in DISPLAY. EZSplit's
# tests run unshadowed, so that EZSplit finds hasher.exe beside it.
set -e
cd "$(dirname "$0")"
dotnet build EZSplit.slnx
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
mono $runner bin/EZSplitTests.dll -noshadow
mono $runner bin/ProgramsTests.dll
