#!/bin/bash
# Builds the program and its tests, starts the services, and runs the tests under Mono.
# Ends with the line "N passed, N failed"; exits non-zero when a test fails.
set -e
cd "$(dirname "$0")/.."
. scripts/services.sh
dotnet build tests/takuhaif.Tests.vbproj -nologo -v q
rm -f tests/bin/results-*.xml
# One runner process per test class: the program keeps its connections and windows in shared state.
for c in $(cd tests && ls *Tests.vb | sed 's/\.vb$//'); do
  (cd tests/bin/Debug/net48 && timeout 600 mono xunit.console.exe takuhaif.Tests.dll -noshadow -class "$c" -xml ../../results-$c.xml "$@") || true
done
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
import glob
p = f = 0
for x in glob.glob('tests/bin/results-*.xml'):
    try:
        r = ET.parse(x).getroot().find('assembly')
        p, f = p + int(r.get('passed')), f + int(r.get('failed')) + int(r.get('errors', 0))
    except Exception:
        f += 1
print(f"{p} passed, {f} failed")
sys.exit(1 if f or not p else 0)
PY
