#!/usr/bin/env bash
# Builds the program, the PowerSDR stand-in and the tests, then runs every test. Needs a display
# (CI runs it as:  xvfb-run -a ./test.sh).
set -eu
top=$(cd "$(dirname "$0")" && pwd)
dotnet build -nologo -v q "$top/tests"
dotnet build -nologo -v q "$top/stubs/PowerSDR"
mkdir -p "$top/build"
gcc -shared -fPIC -O2 -o "$top/build/nullmodem.so" "$top/stubs/nullmodem.c" -ldl
[ -x "$top/build/PowerSDR" ] || cp "$(readlink -f "$(command -v mono)")" "$top/build/PowerSDR"
runner=$(find "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3" -name xunit.console.exe -path '*net472*' | head -n 1)

# Dialogs are activated only under a window manager, as on a desktop.
openbox >/dev/null 2>&1 &
wm=$!
trap 'kill $wm 2>/dev/null || true' EXIT
sleep 1

# The tests get a home of their own: the data folder, PowerSDR's files and the registry live there.
home=$(mktemp -d)
HOME=$home XDG_CONFIG_HOME=$home/.config MONO_IOMAP=all LD_PRELOAD="$top/build/nullmodem.so" \
    timeout 1200 mono "$runner" "$top/tests/bin/Debug/SDRMemory.Tests.dll" -noshadow
