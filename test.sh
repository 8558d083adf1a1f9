#!/usr/bin/env bash
# Builds the three programs and their test projects, then runs every test under Mono (inside
# Xvfb when there is no display). Prints "N passed, N failed" and exits non-zero on any failure.
# The product manager's tests need the SQL Server stand-in running (stubs/sqlserver/start.sh).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all

projects=(
  001_ZENTEVELLibrary/src/ZENTEVELLibrary.vbproj
  002_FenreRex/src/App.vbproj
  002_FenreRex/src/FenreRex.csproj
  001_ZENTEVELLibrary/tests/ZENTEVELLibrary.Tests.vbproj
  002_FenreRex/tests/App.Tests/App.Tests.vbproj
  002_FenreRex/tests/FenreRex.Tests/FenreRex.Tests.csproj
)
tests=(
  001_ZENTEVELLibrary/tests/bin/Debug/net48/ZENTEVELLibrary.Tests.dll
  002_FenreRex/tests/App.Tests/bin/Debug/net48/App.Tests.dll
  002_FenreRex/tests/FenreRex.Tests/bin/Debug/net48/FenreRex.Tests.dll
)
for p in "${projects[@]}"; do
  dotnet build -nologo -v q "$p"
done

runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
results=$(mktemp -d)
status=0
for t in "${tests[@]}"; do
  # A test folder may hold its own copy of the runner (the Player's tests: see App.Tests.vbproj).
  r=$runner; [ -f "$(dirname "$t")/xunit.console.exe" ] && r=$(dirname "$t")/xunit.console.exe
  cmd=(mono "$r" "$t" -noshadow -noappdomain -xml "$results/$(basename "$t").xml")
  if [ -n "${DISPLAY:-}" ]; then "${cmd[@]}" || status=1
  else xvfb-run -a -s "-screen 0 1280x1024x24" "${cmd[@]}" || status=1; fi
done
python3 - "$results" <<'PY'
import glob, sys, xml.etree.ElementTree as ET
passed = failed = skipped = 0
for f in glob.glob(sys.argv[1] + '/*.xml'):
    for a in ET.parse(f).getroot().iter('assembly'):
        passed += int(a.get('passed')); failed += int(a.get('failed')) + int(a.get('errors', 0)); skipped += int(a.get('skipped'))
print(f'{passed} passed, {failed} failed, {skipped} skipped')
PY
rm -rf "$results"
exit $status
