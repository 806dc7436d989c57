#!/usr/bin/env bash
# Builds BraroLia.exe and its tests, then runs the tests under Mono on a virtual display.
set -e
cd "$(dirname "$0")"
dotnet build tests/BraroLia.Tests.vbproj -c Release -nologo -v q -clp:ErrorsOnly
nuget=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: *//')
# HOME of its own gives the tests a registry of their own (Mono keeps it under ~/.mono).
HOME=$(mktemp -d) LANG=ja_JP.UTF-8 MONO_IOMAP=all xvfb-run -a mono "$nuget/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Release/net48/BraroLia.Tests.dll -noshadow -parallel none
