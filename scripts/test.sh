#!/usr/bin/env bash
# Builds everything and runs the tests under Mono in an Xvfb display, with HOME at a scratch
# folder so that Mono's registry and the Outlook stand-in's store start empty.
set -uo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
cd "$root"
dotnet build QuaveRex.sln -nologo -v q -clp:ErrorsOnly || exit 1
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48"
scratch=$(mktemp -d)
STATE="$scratch/peoplesoft" source scripts/env.sh
export HOME="$scratch/home"; mkdir -p "$HOME"
mono "$runner/xunit.console.exe" tests/QuaveRex.Tests/bin/Debug/net48/QuaveRex.Tests.dll -parallel none -noshadow -xml "$scratch/results.xml"
status=$?
python3 - "$scratch/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
try:
    a = ET.parse(sys.argv[1]).getroot().find("assembly")
    print(f"{a.get('passed')} passed, {int(a.get('failed')) + int(a.get('errors', 0))} failed")
except Exception:
    print("0 passed, 1 failed")
PY
[ -n "${xvfb_pid:-}" ] && kill "$xvfb_pid" 2>/dev/null
exit $status
