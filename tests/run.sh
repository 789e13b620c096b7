#!/bin/bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb.
# Installs what is missing: Debian's mono-complete, xvfb and xauth; NuGet packages come by restore.
set -e
cd "$(dirname "$0")/.."
need=""
for p in mono-complete xvfb xauth; do dpkg -s $p >/dev/null 2>&1 || need="$need $p"; done
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
dotnet build tests/WindowsApplication1.Tests/WindowsApplication1.Tests.vbproj -nologo -v q
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
cd tests/WindowsApplication1.Tests/bin/Debug/net48
# Mono keeps the file dialogs' settings under HOME; a fresh one keeps a broken file from hanging them.
status=0
HOME=$(mktemp -d) MONO_IOMAP=all xvfb-run -a mono "$runner" WindowsApplication1.Tests.dll -parallel none -verbose -xml results.xml || status=$?
python3 -c "import xml.etree.ElementTree as E; a=E.parse('results.xml').getroot().find('assembly'); print('tests: %s passed, %s failed' % (a.get('passed'), int(a.get('failed'))+int(a.get('errors'))))"
exit $status
