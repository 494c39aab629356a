#!/bin/bash
# Starts the meter stand-in on /dev/ttyUSB0 and the program beside it, as a user starts them.
# The line the stand-in measures is in stubs/bin/line.txt; its EEPROM image in stubs/bin/eeprom.txt.
set -e
cd "$(dirname "$0")/.."
bash stubs/build.sh
here=$PWD
socat pty,link=/dev/ttyUSB0,raw,echo=0 \
    EXEC:"mono $here/stubs/Meter/bin/Debug/net48/Meter.exe $here/src/Registers.txt $here/stubs/bin/line.txt $here/stubs/bin/eeprom.txt" &
meter=$!
trap 'kill $meter 2>/dev/null' EXIT
cd src/bin/Debug/net48
LD_PRELOAD=$here/stubs/bin/ptymodem.so mono EnergyMeter1Phase.exe
