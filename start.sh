#!/bin/sh
# Builds what is missing and starts DDS34 on the current DISPLAY with the stand-in device from
# stubs/ attached. FTD2XX_SERIAL (default DDS34; empty: no device) and FTD2XX_LOG can be given.
set -e
cd "$(dirname "$0")"
command -v mono >/dev/null || { apt-get update && apt-get install -y --no-install-recommends mono-runtime libmono-system-windows-forms4.0-cil; }
[ stubs/libFTD2XX.DLL.so -nt stubs/ftd2xx.c ] || gcc -shared -fPIC -o stubs/libFTD2XX.DLL.so stubs/ftd2xx.c
dotnet build -nologo -v q src/DDS34.vbproj >&2
export FTD2XX_SERIAL="${FTD2XX_SERIAL-DDS34}" FTD2XX_LOG="${FTD2XX_LOG-$PWD/ftd2xx.log}"
export LD_LIBRARY_PATH="$PWD/stubs${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
echo "device log: $FTD2XX_LOG" >&2
exec mono src/bin/Debug/net48/DDS34.exe
