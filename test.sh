#!/usr/bin/env bash
# Builds everything and runs the tests under Mono and Xvfb; the last line reads "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all LANG=it_IT.UTF-8
stubs/Printer/serve.sh
dotnet build GALTELIN.sln -nologo -v q
out=tests/GALTELIN0.Tests/bin/Debug/net48
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
status=0
xvfb-run -a mono "$runner" "$out/GALTELIN0.Tests.dll" -noshadow -parallel none -xml /tmp/galtelin-tests.xml || status=$?
python3 - <<'PY'
import xml.etree.ElementTree as ET
a = ET.parse("/tmp/galtelin-tests.xml").getroot().find("assembly")
print(f"{int(a.get('passed'))} passed, {int(a.get('failed')) + int(a.get('errors', 0))} failed")
PY
exit $status
