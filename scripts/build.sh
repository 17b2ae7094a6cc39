#!/usr/bin/env bash
# Builds every project of the suite (one a line); the test project references the libraries it tests.
set -euo pipefail
cd "$(dirname "$0")/.."
for proj in \
  MyResources/src/App.vbproj \
  ReminderSVR/src/ReminderSVR.vbproj \
  ReminderSVRConfig/src/ReminderSVRConfig.vbproj \
  AppExterns/src/AppExterns.vbproj \
  AppGestio/src/AppGestio.vbproj \
  Reformes/src/Reformes.vbproj \
  tests/Tests.vbproj
do
  dotnet build "$proj" -nologo -v q -clp:ErrorsOnly
done
