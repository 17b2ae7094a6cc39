#!/usr/bin/env bash
# Builds the suite and runs its tests under Mono; ends with the line "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/build.sh
mkdir -p out
rm -f out/tests.xml
rc=0
mono tests/bin/Debug/runner/xunit.console.exe tests/bin/Debug/Suite.Tests.dll -parallel none -noappdomain -xml out/tests.xml "$@" || rc=$?
python3 - out/tests.xml <<'PY' || rc=1
import os, sys, xml.etree.ElementTree as ET
if not os.path.exists(sys.argv[1]):
    print("the test run ended without its results", file=sys.stderr)
    sys.exit(print("0 passed, 1 failed") or 1)
a = ET.parse(sys.argv[1]).getroot().find("assembly")
print(f"{a.get('passed')} passed, {int(a.get('failed')) + int(a.get('errors'))} failed")
PY
exit $rc
