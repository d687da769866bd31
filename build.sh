#!/usr/bin/env bash
# Builds every project of OPUS.slnx and, with "test", runs every test assembly under Mono.
#   bash build.sh         build only
#   bash build.sh test    build, then run the tests; the last line is "N passed, N failed"
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1 DOTNET_SKIP_FIRST_TIME_EXPERIENCE=1
CONFIG=Release

dotnet build OPUS.slnx -c "$CONFIG" -nologo -v:q -clp:ErrorsOnly || { echo "build failed"; exit 1; }
[ "${1:-}" = "test" ] || exit 0

XUNIT="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
mkdir -p TestResults
rm -f TestResults/*.xml
status=0
for dll in tests/*/bin/$CONFIG/net48/*.Tests.dll; do
  [ -f "$dll" ] || continue
  name=$(basename "$dll" .dll)
  echo "== $name"
  # Mono now and then hangs or aborts (libgdiplus freeing a font) unloading the test AppDomain after the last test, dies of
  # an exception on a thread of its own (the file dialog's folder reader) before writing the results, and an Xvfb
  # started beside another one may fail to open its display: such a run is stopped or failed and run once more.
  run() { xvfb-run -a timeout -k 10 300 mono "$XUNIT" "$dll" -noshadow -parallel none -nologo -xml "TestResults/$name.xml" 2>&1 | tee "TestResults/$name.log"; return ${PIPESTATUS[0]}; }
  run; rc=$?
  if [ $rc -eq 124 ] || [ $rc -eq 134 ] || [ $rc -eq 137 ] || [ ! -f "TestResults/$name.xml" ] || grep -q "Could not open display\|Xvfb failed to start" "TestResults/$name.log"; then
    echo "== $name hung, died or found no display: run again"; run; rc=$?
  fi
  [ $rc -eq 0 ] || status=1
done
# net8 test projects (modern .NET parts) run with the SDK's own runner.
for proj in tests/*/*.Net8.Tests.csproj; do
  [ -f "$proj" ] || continue
  name=$(basename "$proj" .csproj)
  echo "== $name"
  dotnet test "$proj" -c "$CONFIG" --no-build --logger "trx;LogFileName=$PWD/TestResults/$name.trx" || status=1
done
python3 - <<'PY'
import glob, xml.etree.ElementTree as ET
p = f = 0
for x in glob.glob('TestResults/*.xml'):
    for a in ET.parse(x).getroot().iter('assembly'):
        p += int(a.get('passed', 0)); f += int(a.get('failed', 0)) + int(a.get('errors', 0) or 0)
for x in glob.glob('TestResults/*.trx'):
    c = ET.parse(x).getroot().find('.//{*}Counters')
    if c is not None:
        p += int(c.get('passed', 0)); f += int(c.get('failed', 0)) + int(c.get('error', 0))
print(f'{p} passed, {f} failed')
PY
exit $status
