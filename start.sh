#!/usr/bin/env bash
# Builds and starts BraroLia.exe under Mono, on a virtual display when there is none.
set -e
cd "$(dirname "$0")"
dotnet build src/BraroLia.vbproj -c Release -nologo -v q -clp:ErrorsOnly
export LANG=ja_JP.UTF-8 MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then
  exec mono src/bin/Release/net48/BraroLia.exe
else
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono src/bin/Release/net48/BraroLia.exe
fi
