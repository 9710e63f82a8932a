#!/usr/bin/env bash
# Baut alles (CM38.slnx) und führt die Tests unter Mono und Xvfb aus; druckt "N passed, N failed".
set -u
cd "$(dirname "$0")"
dotnet build CM38.slnx -v q -nologo || exit 1
bash stubs/logger.sh --bauen || exit 1
out=Tests/bin/Debug/net48
# Debians Mono bringt keine Fassaden (System.Runtime, netstandard) mit: die des SDK daneben legen
cp -n "$(readlink -f "$(command -v dotnet)" | xargs dirname)"/sdk/*/Microsoft/Microsoft.NET.Build.Extensions/net461/lib/*.dll "$out"/ 2>/dev/null
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
rm -f "$out/ergebnis.xml"
bash stubs/drucker.sh >/dev/null 2>&1
HOME=$(mktemp -d) LD_PRELOAD="$PWD/stubs/bin/ptyioctl.so" xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$out/CM38.Tests.dll" -xml "$out/ergebnis.xml" -parallel none
python3 - "$out/ergebnis.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
try:
    a = ET.parse(sys.argv[1]).getroot().find("assembly")
    p, f = int(a.get("passed")), int(a.get("failed")) + int(a.get("errors", 0))
except Exception:
    p, f = 0, 1
print(f"{p} passed, {f} failed")
sys.exit(1 if f else 0)
PY
