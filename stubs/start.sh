#!/usr/bin/env bash
# Starts the stand-in serial line and the stand-in controller, then the program on that line
# (pick /dev/ttyUSB0 in its start-up dialog). Arguments go to the controller.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build -v q src >/dev/null
dotnet build -v q stubs/C1650Controller >/dev/null
exec stubs/line.sh bash -c '
    mono stubs/C1650Controller/bin/Debug/net48/C1650Controller.exe "$C1650_DEVICE" "$@" &
    mono src/bin/Debug/net48/C1650TestApp.exe
    kill $!' controller "$@"
