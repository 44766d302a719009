#!/bin/bash
# Installs what the machine lacks, builds the program, the stand-ins and the tests, starts the SQL
# Server stand-in and runs every test under Xvfb. Ends with "N passed, N failed".
set -uo pipefail
root="$(cd "$(dirname "$0")/.." && pwd)"
need=""
for p in mono-complete xvfb xauth postgresql; do dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"; done
if [ -n "$need" ]; then
    [ "$(id -u)" = 0 ] && sudo="" || sudo=sudo
    $sudo apt-get update -qq && DEBIAN_FRONTEND=noninteractive $sudo apt-get install -y -qq $need >/dev/null || exit 1
fi
dotnet build "$root/AC02SlsInv.slnx" -v q -nologo -clp:ErrorsOnly || exit 1
dotnet build "$root/stubs/sqlserver" -c Release -v q -nologo -clp:ErrorsOnly || exit 1
"$root/stubs/sqlserver/start.sh" >/dev/null || exit 1
out="$root/tests/AC02SlsInv.Tests/bin/Debug/net48"
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/"* "$out/"
(cd "$out" && MONO_IOMAP=all xvfb-run -a mono xunit.console.exe AC02SlsInv.Tests.dll -xml results.xml)
"$root/stubs/sqlserver/stop.sh" >/dev/null 2>&1
summary="$(grep -o '<assembly [^>]*>' "$out/results.xml" 2>/dev/null)"
passed="$(grep -o 'passed="[0-9]*"' <<<"$summary" | grep -o '[0-9]*')"
failed="$(grep -o 'failed="[0-9]*"' <<<"$summary" | grep -o '[0-9]*')"
errors="$(grep -o 'errors="[0-9]*"' <<<"$summary" | grep -o '[0-9]*')"
failed=$(( ${failed:-0} + ${errors:-0} ))
echo "${passed:-0} passed, $failed failed"
[ -n "$passed" ] && [ "$failed" = 0 ]
