#!/bin/bash
# Builds the program, the meter stand-in (stubs/Meter) and the modem-line shim (stubs/bin/ptymodem.so).
set -e
cd "$(dirname "$0")/.."
mkdir -p stubs/bin
gcc -shared -fPIC -O2 -Wall -o stubs/bin/ptymodem.so stubs/ptymodem.c -ldl
dotnet build -v q src/EnergyMeter1Phase.vbproj
dotnet build -v q stubs/Meter/Meter.vbproj
