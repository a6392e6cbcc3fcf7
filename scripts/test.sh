#!/bin/bash
# Builds the program and its tests, starts the services, and runs the tests under Mono.
# Ends with the line "N passed, N failed"; exits non-zero when a test fails.
set -e
cd "$(dirname "$0")/.."
. scripts/services.sh
dotnet build tests/takuhaif.Tests.vbproj -nologo -v q
rm -f tests/bin/results.xml
(cd tests/bin/Debug/net48 && mono xunit.console.exe takuhaif.Tests.dll -noshadow -xml ../../results.xml "$@") || true
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
try:
    r = ET.parse('tests/bin/results.xml').getroot().find('assembly')
    p, f = int(r.get('passed')), int(r.get('failed')) + int(r.get('errors', 0))
except Exception:
    p, f = 0, 1
print(f"{p} passed, {f} failed")
sys.exit(1 if f or not p else 0)
PY
