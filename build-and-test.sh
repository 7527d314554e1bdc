#!/usr/bin/env bash
# Installs what DigiStore needs (install.sh), builds the solution and runs the tests under
# Mono and Xvfb. The last line of tests/summary.txt is "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
bash ./install.sh || exit 1
dotnet build DigiStore.sln -c Debug -nologo -v q || { echo "0 passed, 1 failed" > tests/summary.txt; exit 1; }
bash setup.sh >/dev/null || { echo "0 passed, 1 failed" > tests/summary.txt; exit 1; }
# The tests run on a registry of their own, so the machine's settings and licence stay as they are.
export MONO_REGISTRY_PATH=$(mktemp -d)
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/DigiStore.Tests.dll \
    -noappdomain -parallel none -xml tests/results.xml
python3 - <<'PY' > tests/summary.txt
import xml.etree.ElementTree as ET
try:
    a = ET.parse("tests/results.xml").getroot().findall("assembly")
    p = sum(int(x.get("passed", 0)) for x in a); f = sum(int(x.get("failed", 0)) + int(x.get("errors", 0) or 0) for x in a)
except Exception:
    p, f = 0, 1
print(f"{p} passed, {f} failed")
PY
cat tests/summary.txt
grep -q " 0 failed" tests/summary.txt
