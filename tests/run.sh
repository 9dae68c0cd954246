#!/usr/bin/env bash
# Builds every part in DrareVex.slnx, then runs each test assembly (bin/*.Tests.dll) with the
# NUnit console under Mono and Xvfb, one process per assembly (Mono's Windows Forms is not made
# for several at once). Prints 'N passed, N failed'; exits non-zero on any failure.
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
if ! dotnet build DrareVex.slnx -nologo -v q; then
  echo "build failed"; echo "0 passed, 1 failed"; exit 1
fi
pkgs=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
# The console runs from bin/, so Application.ExecutablePath finds the files the program ships.
cp -r "$pkgs"/nunit.consolerunner/3.16.3/tools/. bin/
rm -f bin/TestResult-*.xml
# A window manager runs in the X server: without one, Mono raises no Form.Activated.
xvfb-run -a -s "-screen 0 1280x1024x24" bash -c '
  matchbox-window-manager -use_titlebar no >/dev/null 2>&1 & sleep 1
  for dll in bin/*.Tests.dll; do
    name=$(basename "$dll" .dll)
    timeout 900 mono bin/nunit3-console.exe "$dll" --noheader --inprocess --labels=Before \
      --result="bin/TestResult-$name.xml" "$@" || echo "$name: runner ended with $?"
  done' runner "$@"
python3 - <<'PY'
import glob, sys, xml.etree.ElementTree as ET
p = f = 0
dlls = glob.glob("bin/*.Tests.dll")
for dll in dlls:
    name = dll[4:-4]
    try:
        r = ET.parse(f"bin/TestResult-{name}.xml").getroot()
        p += int(r.get("passed")); f += int(r.get("failed"))
    except Exception as e:
        print(f"{name}: no test result ({e})"); f += 1
print(f"{p} passed, {f} failed")
sys.exit(1 if f or not dlls else 0)
PY
