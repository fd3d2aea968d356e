#!/bin/bash
# Builds both programs, the stand-ins and the tests, then runs every test under Xvfb. Fails when a
# test fails or when the runner ends without its report.
set -e
cd "$(dirname "$0")"
dotnet build tests/Tests.vbproj -nologo -v q
rm -f tests/bin/results.xml
export LANG=ja_JP.UTF-8 PATH="$PWD/stubs:$PATH"
timeout 3600 xvfb-run -a -s "-screen 0 1280x1024x24" mono \
    "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    tests/bin/Debug/net48/Tests.dll -parallel none -verbose -xml tests/bin/results.xml "$@"
python3 - <<'PY'
import os, sys, xml.etree.ElementTree as ET
if not os.path.exists('tests/bin/results.xml'):
    sys.exit('The test runner ended without its report: a test reached End or the runner crashed.')
a = ET.parse('tests/bin/results.xml').getroot().find('assembly')
print(f"{a.get('passed')} passed, {int(a.get('failed')) + int(a.get('errors'))} failed")
PY
