#!/usr/bin/env bash
# Runs the xunit tests of tests/Tests.vbproj under Mono and Xvfb (forms are built in some tests).
set -euo pipefail
cd "$(dirname "$0")/.."
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
out="$(mktemp -d)"
export MONO_IOMAP=all
# The program keeps its settings under the user's application data (XDG_CONFIG_HOME under Mono):
# the tests get a folder of their own.
export XDG_CONFIG_HOME="$out/config"
mkdir -p "$XDG_CONFIG_HOME"
status=0
xvfb-run -a mono "$runner" tests/bin/Release/net48/Tests.dll -noshadow -parallel none -xml "$out/results.xml" || status=$?
python3 - "$out/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find('assembly')
print(f"{int(a.get('passed'))} passed, {int(a.get('failed')) + int(a.get('errors', 0))} failed, {int(a.get('skipped'))} skipped")
PY
exit $status
