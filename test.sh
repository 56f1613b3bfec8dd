#!/usr/bin/env bash
# Builds the solution and runs every test under Mono (NUnit console runner, virtual display);
# a run that hangs is ended after 15 minutes and fails.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build GeoBrickLVSetup.sln -nologo -v q
pkgs=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$pkgs/nunit.consolerunner/3.16.3/tools/nunit3-console.exe"
export MONO_IOMAP=all
rc=0
timeout 900 xvfb-run -a mono "$runner" --noheader --result=TestResult.xml \
  GeoBrickLVSetup.Tests/bin/Debug/net48/GeoBrickLVSetup.Tests.dll \
  Interop.Tests/bin/Debug/net48/Interop.Tests.dll || rc=$?
python3 - <<'PY'
import xml.etree.ElementTree as E
r = E.parse("TestResult.xml").getroot()
print(f"{r.get('passed')} passed, {r.get('failed')} failed")
PY
exit $rc
