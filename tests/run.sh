#!/usr/bin/env bash
# Builds src/ and tests/, then runs the xunit tests under Mono inside a virtual X display,
# with a fresh documents folder (HOME) so that the shipped data is copied as on a first start.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build EGRing3.Tests.vbproj -nologo -v q
out=bin/Debug/net48
cp -n "$HOME"/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* "$out"/
home=$(mktemp -d)
cd "$out"
HOME="$home" MONO_IOMAP=all xvfb-run -a mono xunit.console.exe EGRing3.Tests.dll -parallel none "$@"
