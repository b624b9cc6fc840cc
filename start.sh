#!/usr/bin/env bash
# Builds RAI20 and the stand-ins in stubs/, starts the module stand-in on pty serial lines (socat)
# with the registry entries Windows and the USB driver would make, then runs the program in run/
# under Mono. Everything it started ends when the program ends.
#   ./start.sh [ARGUMENTS]   runs RAI20.exe with the arguments (e.g. /u=<product code>)
#   ./start.sh test          runs the tests instead, on a fresh module in run/test
# Settings: RAI20_INPUT (input signal, default 12, in the unit of the module's type),
# RAI20_AMBIENT (ambient temperature, default 25), RAI20_SECOND_USB=1 (a second USB module on COM4).
set -euo pipefail
top=$(cd "$(dirname "$0")" && pwd)
run=$top/run
if [ "${1:-}" = test ]; then
    run=$top/run/test RAI20_INPUT=12 RAI20_AMBIENT=25 RAI20_SECOND_USB=
    rm -rf "$run"
    # The uninstall test starts \msiexec.exe, which MONO_IOMAP=all finds at /msiexec.exe.
    ln -sf "$run/stubs/msiexec.exe" /msiexec.exe
fi
mkdir -p "$run/stubs"

dotnet build -nologo -v q -clp:ErrorsOnly "$top/src/RAI20.vbproj" -o "$run"
dotnet build -nologo -v q -clp:ErrorsOnly "$top/stubs/RAI20Module/RAI20Module.vbproj" -o "$run/stubs"
dotnet build -nologo -v q -clp:ErrorsOnly "$top/stubs/msiexec/msiexec.vbproj" -o "$run/stubs"
gcc -shared -fPIC -o "$run/stubs/ptyfix.so" "$top/stubs/ptyfix.c" -ldl

cd "$run"
export MONO_REGISTRY_PATH=$run/registry MONO_IOMAP=all FONTCONFIG_FILE=$top/stubs/fonts.conf
rm -rf "$MONO_REGISTRY_PATH"
pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT

# line COMn: a pty linked as COMn for the program, its other end as .COMn-module for the module.
line() {
    socat "pty,link=$1,raw,echo=0" "pty,link=.$1-module,raw,echo=0" & pids+=($!)
    for _ in $(seq 50); do [ -e ".$1-module" ] && return; sleep 0.1; done
}
# module STATE SERIAL OPTIONS...: one module stand-in; waits until it has made its entries.
module() {
    local state=$1 serial=$2; shift 2
    mono stubs/RAI20Module.exe --state "$state" --serial-number "$serial" \
        --input "${RAI20_INPUT:-12}" --ambient "${RAI20_AMBIENT:-25}" "$@" > "$state.log" 2>&1 & pids+=($!)
    for _ in $(seq 100); do grep -q ready "$state.log" && return; sleep 0.1; done
    cat "$state.log" >&2; exit 1
}

line COM3; line COM1
module module1.state 261200000001 --usb COM3=.COM3-module --rs485 COM1=.COM1-module
if [ "${RAI20_SECOND_USB:-}" = 1 ]; then
    line COM4
    module module2.state 261200000002 --usb COM4=.COM4-module
fi

export LD_PRELOAD=$run/stubs/ptyfix.so
if [ "${1:-}" = test ]; then
    RAI20_RUN=$run dotnet test "$top/tests/RAI20.Tests.vbproj" --logger "console;verbosity=normal"
else
    mono RAI20.exe "$@"
fi
