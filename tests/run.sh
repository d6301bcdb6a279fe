#!/usr/bin/env bash
# Runs the xunit tests of tests/Tests.vbproj under Mono and Xvfb (forms are built in many tests).
# Each test class runs in a process of its own: the program keeps its state in shared modules and
# default form instances, as a running program does, so classes must not see each other's state.
# The runner is placed beside the test build and run without an extra AppDomain, so the program's
# data files are found beside it as beside the exe, and no AppDomain unload runs Mono's form
# finalizers; a class is judged by the results it wrote.
set -uo pipefail
cd "$(dirname "$0")/.."
runner_dir="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472"
out="$(mktemp -d)"
cp -r tests/bin/Release/net48/. "$out/bin/" 2>/dev/null || { mkdir -p "$out/bin"; cp -r tests/bin/Release/net48/. "$out/bin/"; }
cp -n "$runner_dir"/* "$out/bin/"
export MONO_IOMAP=all
status=0
classes=$(grep -hoE '^Public Class [A-Za-z0-9_]+Tests[0-9]*\b' tests/*.vb | awk '{print $3}' | sort)
for c in $classes; do
  # The program keeps its settings under the user's application data (XDG_CONFIG_HOME under Mono):
  # each class gets a folder of its own.
  export XDG_CONFIG_HOME="$out/config-$c"
  mkdir -p "$XDG_CONFIG_HOME"
  timeout 300 xvfb-run -a mono "$out/bin/xunit.console.exe" "$out/bin/Tests.dll" -noshadow -noappdomain -parallel none -class "Tests.$c" -xml "$out/$c.xml"
  [ -f "$out/$c.xml" ] || { echo "$c: no result (the class did not finish)"; status=1; }
done
python3 - "$out" <<'PY' || status=1
import sys, glob, xml.etree.ElementTree as ET
p = f = s = 0
for x in glob.glob(sys.argv[1] + '/*.xml'):
    a = ET.parse(x).getroot().find('assembly')
    p += int(a.get('passed')); f += int(a.get('failed')) + int(a.get('errors', 0)); s += int(a.get('skipped'))
print(f"{p} passed, {f} failed, {s} skipped")
sys.exit(1 if f else 0)
PY
exit $status
