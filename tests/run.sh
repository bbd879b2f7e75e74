#!/usr/bin/env bash
# Builds the program, the library and the tests, then runs all tests under Mono and Xvfb.
# Mono may crash while shutting down after the run (WinForms' X11 finalizers), so the result is read
# from the runner's XML report, not from its exit code.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build TermEdit.slnx -c Debug -v quiet -nologo || exit 1
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
mkdir -p tests/out && rm -f tests/out/results.xml
MONO_IOMAP=all xvfb-run -a mono "$runner" tests/bin/Debug/net48/TermEdit.Tests.dll -noappdomain -parallel none -noshadow -xml tests/out/results.xml "$@"
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
try:
    a = ET.parse("tests/out/results.xml").getroot().find("assembly")
except Exception as e:
    print("no test report:", e); sys.exit(1)
total, passed, failed, errors = (int(a.get(k, 0)) for k in ("total", "passed", "failed", "errors"))
print(f"{passed} passed, {failed + errors} failed")
sys.exit(0 if total > 0 and passed == total - int(a.get("skipped", 0)) else 1)
PY
