#!/usr/bin/env bash
# Builds what the program needs and starts it with the support server stand-in (see README).
# With no DISPLAY it runs under Xvfb with a system tray (trayer) for its tray icon.
set -e
cd "$(dirname "$0")"
dotnet build AirBack.slnx
cd build
# Mono names a process after its executable file: the program runs from a link of mono named
# after it, so that its single-instance check (Process.GetProcessesByName) finds it.
MONO_BIN="$(readlink -f "$(command -v mono)")"
ln -f "$MONO_BIN" AirBackPersonal 2>/dev/null || cp -f "$MONO_BIN" AirBackPersonal
mono SupportServer.exe >/dev/null 2>&1 &
trap 'kill $! 2>/dev/null' EXIT
export MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then
  ./AirBackPersonal AirBackPersonal.exe
else
  xvfb-run -a -s "-screen 0 1280x900x24" sh -c '(trayer --edge top --align right >/dev/null 2>&1 &); ./AirBackPersonal AirBackPersonal.exe'
fi
