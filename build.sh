#!/usr/bin/env bash
# Builds every project of the three parts and runs every test project under Mono.
# On a clean machine it first installs what is missing from Debian's packages.
set -euo pipefail
cd "$(dirname "$0")"

packages="mono-runtime mono-devel libmono-system-windows-forms4.0-cil libmono-system-servicemodel4.0a-cil xvfb xauth"
missing=""
for p in $packages; do
    dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
fi

export MONO_IOMAP=all
echo "== build stubs/kernel32/libkernel32.so"
gcc -shared -fPIC -O2 -Wall -o stubs/kernel32/libkernel32.so stubs/kernel32/kernel32.c -lrt -lpthread

projects="
001_H2/src/H2.vbproj 001_H2/example/H2Example.vbproj 001_H2/tests/H2.Tests.vbproj
002_PelraRo/src/PelraRo.vbproj 002_PelraRo/example/PelraRoExample.vbproj 002_PelraRo/tests/PelraRo.Tests.vbproj
stubs/Revit/RevitAPI.csproj stubs/HvacSolution/HvacSolution.csproj
003_PeldaLio/src/PeldaLio.csproj 003_PeldaLio/example/PeldaLioHost.csproj 003_PeldaLio/tests/PeldaLio.Tests.csproj
"
for project in $projects; do
    echo "== build $project"
    dotnet build "$project" -nologo -v q
done

runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
status=0
for project in $(printf '%s\n' $projects | grep /tests/); do
    name=$(basename "${project%.*}")
    dir=$(dirname "$project")/bin/Debug/net48
    dll=$dir/$name.dll
    echo "== test $dll"
    xvfb-run -a mono "$runner" "$dll" -noshadow || status=1
done
exit $status
