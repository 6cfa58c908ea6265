#!/usr/bin/env bash
# Baut beide Programmteile und ihre Tests und lässt die Tests unter Mono und Xvfb laufen.
# Aufruf aus dem Wurzelordner: bash tests/run-all.sh
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
log=$(mktemp)
status=0
for t in CarOrganizer*.Tests; do
  dotnet build "$t/$t.vbproj" -nologo -v:q
  # Gezählt wird die Zusammenfassung des Runners: Mono kann nach ihr beim Beenden an Finalizern
  # nicht freigegebener Dialoge scheitern (libgdiplus), was kein Testergebnis ist. Fehlt sie, ist
  # der Lauf abgebrochen.
  xvfb-run -a mono "$runner" "$t/bin/Debug/net48/$t.dll" -noappdomain 2>&1 | tee "$log.$t" || true
  grep -q "^ *$t  Total:" "$log.$t" || { echo "$t: no test summary"; status=1; }
  cat "$log.$t" >> "$log"; rm -f "$log.$t"
done
# Schlusszeile: Summe über beide Testprojekte
awk '/Total:/ { gsub(",", ""); for (i = 1; i <= NF; i++) { if ($i == "Total:") t += $(i+1); if ($i == "Errors:" || $i == "Failed:") f += $(i+1) } }
     END { print "Tests: " t - f " passed, " f " failed"; exit (f > 0 || t == 0) }' "$log" || status=1
rm -f "$log"
exit $status
