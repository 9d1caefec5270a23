#!/usr/bin/env bash
# Builds both programs, the stand-ins and the tests, then runs every test under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
shopt -s nullglob
for p in 002_LiveUpdate/src/*.csproj stubs/*/*.*proj tests/*/*.*proj; do
  dotnet build "$p" -nologo -v q
done
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe* bin/
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.runner.*.dll bin/
# The program reads its appSettings from the running exe's .config: under xunit, xunit.console.exe.config.
{ sed '/<\/configuration>/d' bin/xunit.console.exe.config; sed -n '/<appSettings>/,/<\/appSettings>/p' bin/GartaTia.exe.config; echo '</configuration>'; } > bin/xunit.config.tmp && mv bin/xunit.config.tmp bin/xunit.console.exe.config
cd bin
rm -f test-results.xml
set +e
timeout 1800 xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe $(ls *.Tests.dll) -noappdomain -parallel none -xml test-results.xml
rc=$?
set -e
python3 - <<'PY'
import xml.etree.ElementTree as ET
a = ET.parse("test-results.xml").getroot().findall("assembly")
t = sum(int(x.get("total")) for x in a); f = sum(int(x.get("failed")) + int(x.get("errors", 0)) for x in a)
print(f"{t - f} passed, {f} failed")
PY
exit $rc
