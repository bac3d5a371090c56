#!/bin/sh
# Installs what is missing, builds DDS34, the stand-in device and the tests, and runs every test
# under Xvfb with the stand-in attached and My.Settings in a throwaway HOME.
set -e
cd "$(dirname "$0")"
if ! command -v xvfb-run >/dev/null || [ ! -d /usr/lib/mono/4.5/Facades ] || [ ! -f /usr/lib/mono/4.5/System.Windows.Forms.dll ]; then
    apt-get update
    apt-get install -y --no-install-recommends mono-devel libmono-system-windows-forms4.0-cil xvfb xauth
fi
gcc -shared -fPIC -o stubs/libFTD2XX.DLL.so stubs/ftd2xx.c
dotnet build -nologo -v q tests/DDS34.Tests.vbproj
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
tmp=$(mktemp -d)
HOME=$tmp FTD2XX_SERIAL=DDS34 FTD2XX_LOG=$tmp/ftd2xx.log LD_LIBRARY_PATH=$PWD/stubs \
    xvfb-run -a mono "$runner" tests/bin/Debug/net48/DDS34.Tests.dll -noappdomain -parallel none -xml "$tmp/results.xml" || true
count() { grep -o " $1=\"[0-9]*\"" "$tmp/results.xml" | head -1 | tr -dc 0-9; }
if [ -f "$tmp/results.xml" ]; then
    passed=$(count passed); failed=$(($(count failed) + $(count errors)))
else
    passed=0; failed=1
fi
echo "$passed passed, $failed failed"
[ "$failed" = 0 ]
