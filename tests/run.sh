#!/bin/bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb.
# Installs what is missing: Debian's mono-complete, xvfb, xauth, CUPS and its PDF printer, Node.js
# and npm; NuGet and npm packages come by restore.
set -e
cd "$(dirname "$0")/.."
need=""
for p in mono-complete xvfb xauth cups printer-driver-cups-pdf; do dpkg -s $p >/dev/null 2>&1 || need="$need $p"; done
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
command -v npm >/dev/null || { apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq nodejs npm >/dev/null; }
# The printer for the print tests: CUPS's PDF printer.
pgrep -x cupsd >/dev/null || cupsd
lpstat -p PDF >/dev/null 2>&1 || { lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd && lpadmin -d PDF; }
npm ci --prefix stubs/triangle --no-audit --no-fund >/dev/null
dotnet build tests/WindowsApplication1.Tests/WindowsApplication1.Tests.vbproj -nologo -v q
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
cd tests/WindowsApplication1.Tests/bin/Debug/net48
# Each test class runs in a process of its own, as the program runs once per session: the
# program keeps its model in module variables. Mono keeps the file dialogs' settings under HOME;
# a fresh one keeps a broken file there from hanging them.
status=0
rm -f results-*.xml
for class in $(sed -n 's/^Public Class \(.*Tests\)$/\1/p' ../../../*.vb); do
  HOME=$(mktemp -d) MONO_IOMAP=all timeout 900 xvfb-run -a mono "$runner" WindowsApplication1.Tests.dll \
    -parallel none -class "WindowsApplication1.Tests.$class" -xml "results-$class.xml" || status=1
done
python3 - <<'PY'
import glob, xml.etree.ElementTree as E
a = [E.parse(f).getroot().find('assembly') for f in glob.glob('results-*.xml')]
print('tests: %d passed, %d failed' % (sum(int(x.get('passed')) for x in a), sum(int(x.get('failed')) + int(x.get('errors')) for x in a)))
PY
exit $status
