#!/bin/bash
# Starts the Z-LINK1 program (001) against the device stand-in started as a Z-LINK1 (9600 baud, no
# parity, 2 stop bits, address 1); the options and files are those of run-s401.sh.
#   scripts/run-zlink1.sh [--fw 7] [--reg N=V]...
RUN_PROJECT=001_EasyZLINK1/src/EasyZLINK1.vbproj S401_BAUD=9600 exec "$(dirname "$0")/run-s401.sh" --mode zlink1 --stopbits 2 --fw 7 "$@"
