#!/usr/bin/env bash
# Builds the add-in and its tests, then runs them under Mono and Xvfb, one test collection at a time.
set -e
cd "$(dirname "$0")"
dotnet build tests.vbproj -nologo -v:q
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
timeout 1200 xvfb-run -a mono "$runner" bin/Debug/net48/tests.dll -parallel none -noshadow "$@"
