#!/usr/bin/env bash
# Start command, with the calibrator stand-in on the serial link. Builds the program, the launcher,
# the calibrator stand-in and the pty shim, links the stand-in to the port /tmp/ttyCAL through a
# socat pty pair, then runs the program through the launcher (or the command given, such as the
# tests) with the shim and MONO_IOMAP=all. socat and the stand-in are stopped when it ends.
set -u
cd "$(dirname "$0")/.."
port=/tmp/ttyCAL
for project in src stubs/Launcher stubs/Calibrator; do
  dotnet build "$project" -nologo -v q || exit 1
done
mkdir -p stubs/bin
[ stubs/bin/ptyshim.so -nt stubs/ptyshim.c ] || gcc -shared -fPIC -o stubs/bin/ptyshim.so stubs/ptyshim.c -ldl || exit 1

socat pty,raw,echo=0,link=$port pty,raw,echo=0,link=$port.dev &
socat_pid=$!
for _ in $(seq 50); do [ -e $port ] && [ -e $port.dev ] && break; sleep 0.1; done
mono stubs/Calibrator/bin/Debug/net48/Calibrator.exe $port.dev &
calibrator_pid=$!
trap 'kill $calibrator_pid $socat_pid 2>/dev/null' EXIT

export LD_PRELOAD=$PWD/stubs/bin/ptyshim.so MONO_IOMAP=all CAL_PORT=$port
if [ $# -gt 0 ]; then
  "$@"
else
  echo "Type $port into the Port box, then Connect to Calibrator."
  mono stubs/Launcher/bin/Debug/net48/Launcher.exe src/bin/Debug/net48/CalibratorController.exe
fi
