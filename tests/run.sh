#!/usr/bin/env bash
# Builds every project of All.sln, then runs each test assembly under Mono with the xunit console
# runner, in Xvfb when there is no display. Prints "N passed, N failed"; exits non-zero on a failure.
set -u
cd "$(dirname "$0")/.."
if [ -z "${DISPLAY:-}" ] && [ -z "${IN_XVFB:-}" ] && command -v xvfb-run >/dev/null; then
    IN_XVFB=1 exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0" "$@"
fi
export MONO_IOMAP=all
dotnet build All.sln -c Debug -nologo -v q || { echo "0 passed, 1 failed (build)"; exit 1; }
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
results=$(mktemp -d)
status=0
for dll in tests/*.Tests/bin/Debug/net48/*.Tests.dll; do
    name=$(basename "$dll" .dll)
    echo "== $name"
    timeout 900 mono "$runner" "$dll" -noshadow -nologo -parallel none -xml "$results/$name.xml" || status=1
    [ -f "$results/$name.xml" ] || { echo "$name: no results"; echo '<a total="0" failed="1"/>' > "$results/$name.xml"; }
done
python3 - "$results" <<'PY'
import sys, glob, xml.etree.ElementTree as ET
p = f = 0
for x in glob.glob(sys.argv[1] + '/*.xml'):
    for a in ET.parse(x).getroot().iter():
        if a.tag in ('assembly', 'a'):
            t = int(a.get('total', 0)); fl = int(a.get('failed', 0)) + int(a.get('errors', 0))
            p += t - fl - int(a.get('skipped', 0)); f += fl
print('%d passed, %d failed' % (p, f))
sys.exit(1 if f else 0)
PY
[ $? -eq 0 ] && [ $status -eq 0 ]
