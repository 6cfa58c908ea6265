#!/usr/bin/env bash
# Baut beide Programmteile und ihre Tests und lässt die Tests unter Mono und Xvfb laufen.
# Aufruf aus dem Wurzelordner: bash tests/run-all.sh
set -eu
cd "$(dirname "$0")"
export MONO_IOMAP=all
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
status=0
for t in CarOrganizer*.Tests; do
  dotnet build "$t/$t.vbproj" -nologo -v:q
  xvfb-run -a mono "$runner" "$t/bin/Debug/net48/$t.dll" || status=1
done
exit $status
