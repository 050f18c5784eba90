#!/bin/bash
# Installs what a new Debian machine lacks, builds the program and its tests, and runs the tests
# under Mono on an Xvfb display.
set -euo pipefail
cd "$(dirname "$0")"
pakete="mono-devel libmono-system-windows-forms4.0-cil libmono-system-data4.0-cil libmono-system-xml-linq4.0-cil libgdiplus xvfb libswe-dev swe-basic-data"
if ! dpkg -s $pakete >/dev/null 2>&1; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $pakete >/dev/null
fi
dotnet build tests -nologo -v q
if [ -z "${DISPLAY:-}" ]; then
    Xvfb :97 -screen 0 1280x1024x24 >/dev/null 2>&1 &
    xvfb=$!
    trap 'kill $xvfb' EXIT
    export DISPLAY=:97
    sleep 2
fi
# The settings go to Mono's registry under HOME: the tests keep to a folder of their own.
runner=$(find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 -name xunit.console.exe)
ergebnis=$(mktemp)
status=0
HOME=$(mktemp -d) mono "$runner" tests/bin/Debug/net48/vbsweph.Tests.dll -noshadow | tee "$ergebnis" || status=$?
summe=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*' "$ergebnis" || echo 'Total: 0, Errors: 1, Failed: 0')
read -r gesamt fehler gescheitert <<<"$(echo "$summe" | grep -o '[0-9]*' | tr '\n' ' ')"
echo "$((gesamt - gescheitert)) passed, $((gescheitert + fehler)) failed"
exit $status
