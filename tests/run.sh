#!/usr/bin/env bash
# Builds every part in DrareVex.slnx, then runs every test assembly (bin/*.Tests.dll) with the
# NUnit console under Mono and Xvfb. Prints 'N passed, N failed'; exits non-zero on any failure.
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
if ! dotnet build DrareVex.slnx -nologo -v q; then
  echo "build failed"; echo "0 passed, 1 failed"; exit 1
fi
pkgs=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
# The console runs from bin/, so Application.ExecutablePath finds the files the program ships.
cp -r "$pkgs"/nunit.consolerunner/3.16.3/tools/. bin/
runner=bin/nunit3-console.exe
rm -f bin/TestResult.xml
# A window manager runs in the X server: without one, Mono raises no Form.Activated.
xvfb-run -a -s "-screen 0 1280x1024x24" bash -c \
  'matchbox-window-manager -use_titlebar no >/dev/null 2>&1 & sleep 1; mono "$0" "$@"' \
  "$runner" bin/*.Tests.dll --noheader --inprocess --result=bin/TestResult.xml "$@"
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
try:
    r = ET.parse("bin/TestResult.xml").getroot()
    p, f = int(r.get("passed")), int(r.get("failed"))
except Exception as e:
    print("no test result:", e); p, f = 0, 1
print(f"{p} passed, {f} failed")
sys.exit(1 if f else 0)
PY
