#!/usr/bin/env bash
# Installs what is missing (Debian packages), builds src/, the stand-ins, the example and the
# tests, and runs the tests under Xvfb.
set -euo pipefail
cd "$(dirname "$0")"

packages="mono-complete xvfb xauth libgdiplus gcc make libx11-dev libxtst-dev"
missing=""
for p in $packages; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
fi

make -C stubs/win32 -s
dotnet build tests/DynamicsShared.Tests.vbproj -c Release -nologo -v q
dotnet build example/Example.vbproj -c Release -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
results="$(mktemp -d)/results.xml"
status=0
timeout 1200 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Release/net48/DynamicsShared.Tests.dll -noshadow -xml "$results" "$@" || status=$?
python3 - "$results" <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find("assembly")
print(f"{a.get('passed')} passed, {int(a.get('failed')) + int(a.get('errors', 0))} failed, {a.get('skipped')} skipped")
PY
exit $status
