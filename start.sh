#!/usr/bin/env bash
# Starts SDRMemory with the PowerSDR stand-in behind a null-modem link:   ./start.sh [model serial]
# Builds what is missing, puts SDRMemory_PSDR.xml into the data folder when it is missing (as an
# installer would), starts the stand-in on the CAT port and stops it when the program ends.
# Settings (environment):
#   PORT          the CAT port name the program opens (COM5)
#   PSDR_MODEL    the radio the stand-in reports, and PSDR_SERIAL its serial (the arguments, else F5K 1234-5678)
#   PSDR_RADIOS, PSDR_VERSION, PSDR_OPTIONS, PSDR_SIGNALS: the stand-in's other settings, see
#                 stubs/PowerSDR/PowerSDR.vb (signals here default to 14.2:150,146.52:200)
# The stand-in logs every CAT command it receives to run/PowerSDR.log.
set -eu
top=$(cd "$(dirname "$0")" && pwd)
port=${PORT:-COM5}
export PSDR_MODEL=${PSDR_MODEL:-${1:-F5K}}
export PSDR_SERIAL=${PSDR_SERIAL:-${2:-1234-5678}}
export PSDR_SIGNALS=${PSDR_SIGNALS:-14.2:150,146.52:200}
build=$top/build
run=$top/run
program=$top/src/bin/Debug/SDRMemory.exe
standin=$top/stubs/PowerSDR/bin/Debug/PowerSDR.exe
mkdir -p "$build" "$run"

[ -f "$program" ] || dotnet build -nologo -v q "$top/src"
[ -f "$standin" ] || dotnet build -nologo -v q "$top/stubs/PowerSDR"
[ -f "$build/nullmodem.so" ] || gcc -shared -fPIC -O2 -o "$build/nullmodem.so" "$top/stubs/nullmodem.c" -ldl
# PowerSDRisRunning looks for a process named PowerSDR: run the stand-in through a copy of the
# mono runtime of that name.
[ -x "$build/PowerSDR" ] || cp "$(readlink -f "$(command -v mono)")" "$build/PowerSDR"

data=${XDG_CONFIG_HOME:-$HOME/.config}/FENVEVIK/SDRMemory
mkdir -p "$data"
[ -f "$data/SDRMemory_PSDR.xml" ] || cp "$top/src/SDRMemory_PSDR.xml" "$data/"

cd "$run"
rm -f "$port"
socat pty,raw,echo=0,link="$port" EXEC:"$build/PowerSDR $standin" 2>"$run/PowerSDR.log" &
link=$!
trap 'kill $link 2>/dev/null || true' EXIT
while [ ! -e "$port" ]; do sleep 0.1; done

MONO_IOMAP=all LD_PRELOAD="$build/nullmodem.so" mono "$program" "$@"
