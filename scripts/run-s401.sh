#!/bin/bash
# Starts the EASY S401 program (002) against the S401 device stand-in (stubs/ModbusSlave) over a
# socat pty pair: the program sees /dev/ttyUSB$S401_TTY, the stand-in holds the other end.
#
#   scripts/run-s401.sh [stand-in options]
#     e.g. scripts/run-s401.sh --address 5 --baud 19200 --parity even --fw 4 --reg 41=123
#   Stand-in options (defaults): --address 1 --baud 38400 --parity none --stopbits 1 --fw 3
#     --reg N=V (set a register, repeatable) --data FILE (N=V lines)
#   Env: S401_TTY (ttyUSB number, 0), S401_ADDRESS, S401_BAUD, S401_PARITY (defaults of the options),
#   RUN_PROJECT (the program to start; scripts/run-zlink1.sh sets it to the Z-LINK1 program).
#
# While it runs: /tmp/s401-$S401_TTY.dump holds the stand-in's registers (N=V, zeros left out),
# lines N=V added to /tmp/s401-$S401_TTY.data change its registers, /tmp/s401-$S401_TTY.log is its log.
# The stand-in and socat stop when the program closes.
set -e
cd "$(dirname "$0")/.."
root=$PWD
n=${S401_TTY:-0}
link=/dev/ttyUSB$n
dev=/tmp/s401-dev-$n
tmp=/tmp/s401-$n
proj=${RUN_PROJECT:-002_WindowsApplication1/src/WindowsApplication1.vbproj}
exe=$root/$(dirname $proj)/bin/Debug/net48/$(basename $proj .vbproj).exe

flock /tmp/build.lock dotnet build stubs/ModbusSlave/ModbusSlave.vbproj -v q -nologo
flock /tmp/build.lock dotnet build $proj -v q -nologo
gcc -shared -fPIC -o stubs/ptyshim/ptyshim.so stubs/ptyshim/ptyshim.c -ldl
shim=$root/stubs/ptyshim/ptyshim.so

pids=()
trap 'kill "${pids[@]}" 2>/dev/null; wait' EXIT
trap 'exit 130' INT TERM
socat pty,raw,echo=0,link=$link pty,raw,echo=0,link=$dev &
pids+=($!)
for i in $(seq 50); do [ -e $link ] && [ -e $dev ] && break; sleep 0.1; done

rm -f $tmp.dump
echo "# N=V lines: registers of the S401 stand-in on $link, applied when this file changes" > $tmp.data
LD_PRELOAD=$shim mono stubs/ModbusSlave/bin/Debug/net48/ModbusSlave.exe $dev --peer $link \
    --address "${S401_ADDRESS:-1}" --baud "${S401_BAUD:-38400}" --parity "${S401_PARITY:-none}" \
    --data $tmp.data --dump $tmp.dump --verbose "$@" > $tmp.log 2>&1 &
pids+=($!)
for i in $(seq 200); do [ -e $tmp.dump ] && break; kill -0 $! 2>/dev/null || break; sleep 0.1; done
if [ ! -e $tmp.dump ]; then cat $tmp.log; exit 1; fi
head -1 $tmp.log

run=(); [ -z "$DISPLAY" ] && run=(xvfb-run -a -s "-screen 0 1280x1024x24")
cd "$(dirname "$exe")"
"${run[@]}" env LD_PRELOAD=$shim MONO_IOMAP=all mono "$exe"
