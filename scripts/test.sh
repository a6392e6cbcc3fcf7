#!/bin/bash
# Builds the program and its tests, starts the services, and runs the tests under Mono.
# Ends with the line "N passed, N failed"; exits non-zero when a test fails.
set -e
cd "$(dirname "$0")/.."
. scripts/services.sh
dotnet build tests/takuhaif.Tests.vbproj -nologo -v q
rm -f tests/bin/results-*.xml
# One runner process per test class: the program keeps its connections and windows in shared state.
classes=$(cd tests && ls *Tests.vb | sed 's/\.vb$//')
run() { (cd tests/bin/Debug/net48 && timeout 600 mono xunit.console.exe takuhaif.Tests.dll -noshadow -class "$c" -xml ../../results-$c.xml "$@") 2>&1 | tee tests/bin/log-$c.txt || true; }
for c in $classes; do
  run "$@"
  # Mono 6.8 fault: its timer thread, aborted at exit while sorting its timers (Timer+Scheduler), can crash a runner before it writes results: run that class once more.
  [ -e tests/bin/results-$c.xml ] || ! grep -q 'Timer+Scheduler.RunSchedulerLoop' tests/bin/log-$c.txt || run "$@"
done
# A class whose runner crashed or timed out has no readable results file: it counts as one failure, named.
python3 - $classes <<'PY'
import sys, xml.etree.ElementTree as ET
p = f = 0
for c in sys.argv[1:]:
    try:
        r = ET.parse(f'tests/bin/results-{c}.xml').getroot().find('assembly')
        p, f = p + int(r.get('passed')), f + int(r.get('failed')) + int(r.get('errors', 0))
    except Exception:
        print(f"{c}: no results (the runner crashed or timed out)")
        f += 1
print(f"{p} passed, {f} failed")
sys.exit(1 if f or not p else 0)
PY
