#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, starts the stand-in servers, and runs the
# tests under Mono. Run it under a display (xvfb-run -a bash tests/run.sh where there is none).
set -euo pipefail
root="$(cd "$(dirname "$0")/.." && pwd)"
cd "$root"
for p in tests/garroTia.Tests stubs/AutotaskService stubs/ITQuoterServer; do dotnet build "$p" -c Release -nologo -v q; done
source stubs/env.sh
out="$root/tests/garroTia.Tests/bin/Release/net48"
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48*/ | head -1)
rm -f "$out/results.xml"
set +e
mono "$runner/xunit.console.exe" "$out/garroTia.Tests.dll" -noshadow -noappdomain -xml "$out/results.xml" "$@"
set -e
# Mono may crash while finalizing forms after the runner has written its results, so the
# results file, not the exit code, tells whether the tests passed.
python3 - "$out/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find("assembly")
print(f"{a.get('passed')} passed, {a.get('failed')} failed, {a.get('skipped')} skipped")
sys.exit(1 if int(a.get("failed")) or int(a.get("errors")) or not int(a.get("total")) else 0)
PY
