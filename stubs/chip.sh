#!/bin/sh
# Starts the chip stand-in (chip/Chip.vb) behind socat on a pty linked as /dev/ttyS_mega8.
# Argument: the file the stand-in writes its flash image to. Running it again resets the chip.
exec socat pty,raw,echo=0,link=/dev/ttyS_mega8 EXEC:"mono $(dirname "$(readlink -f "$0")")/chip/bin/Debug/net48/Chip.exe $1"
