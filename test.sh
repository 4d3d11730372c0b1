#!/usr/bin/env bash
# Builds the program and its tests, then runs every test under Mono on a virtual display.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/Zaiko10.Tests.vbproj -nologo -v q
cd tests/bin/Debug/net48
rc=0
rm -f results.xml
LANG=ja_JP.UTF-8 MONO_IOMAP=all xvfb-run -a mono --debug xunit.console.exe Zaiko10.Tests.dll -noshadow -xml results.xml || rc=$?
[ -f results.xml ] && python3 - <<'PY' || true
import xml.etree.ElementTree as ET
a = ET.parse("results.xml").getroot().find("assembly")
print(f"{int(a.get('passed'))} passed, {int(a.get('failed')) + int(a.get('errors', 0))} failed, {int(a.get('skipped'))} skipped")
PY
exit $rc
