#!/usr/bin/env bash
# Builds the suite and runs its tests under Mono; ends with the line "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/build.sh
mkdir -p out
rc=0
mono tests/bin/Debug/runner/xunit.console.exe tests/bin/Debug/Suite.Tests.dll -parallel none -noappdomain -xml out/tests.xml "$@" || rc=$?
python3 - out/tests.xml <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find("assembly")
print(f"{a.get('passed')} passed, {int(a.get('failed')) + int(a.get('errors'))} failed")
PY
exit $rc
