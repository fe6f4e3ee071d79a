#!/bin/bash
# Starts the program against the controller's stand-in (stubs/DeviceStandIn) on a
# pseudo-terminal linked as COM1 in run/, the program's working directory.
# Usage: scripts/start.sh [TTM200|TTM210|TTM04SP]   (the model the stand-in answers as)
set -e
cd "$(dirname "$0")/.."
ROOT="$PWD"
MODEL="${1:-TTM200}"
case "$MODEL" in TTM200|TTM210|TTM04SP) ;; *) echo "usage: $0 [TTM200|TTM210|TTM04SP]" >&2; exit 2 ;; esac
APP="$ROOT/004_AppExe/src/bin/Debug/net48/AppExe.exe"
DEV="$ROOT/stubs/DeviceStandIn/bin/Debug/net48/DeviceStandIn.exe"
LIB="$ROOT/stubs/ptyioctl/bin/libptyioctl.so"

# Build when an output is missing or a source is newer.
if [ ! -f "$APP" ] || [ ! -f "$DEV" ] || [ -n "$(find . -path ./run -prune -o \( -name '*.vb' -o -name '*.vbproj' -o -name '*.resx' \) -newer "$APP" -print -quit)" ]; then
    dotnet build Main.sln -c Debug -nologo -v q
fi
if [ ! -f "$LIB" ] || [ stubs/ptyioctl/ptyioctl.c -nt "$LIB" ]; then
    mkdir -p "$(dirname "$LIB")"
    gcc -shared -fPIC -o "$LIB" stubs/ptyioctl/ptyioctl.c -ldl
fi

RUN_DIR="${RUN_DIR:-$ROOT/run}"   # the working directory that holds COM1
mkdir -p "$RUN_DIR"
cd "$RUN_DIR"
rm -f COM1
socat pty,raw,echo=0,link=COM1 EXEC:"mono $DEV $MODEL" &
SOCAT=$!
trap 'kill $SOCAT 2>/dev/null || true' EXIT
for _ in $(seq 100); do [ -e COM1 ] && break; sleep 0.1; done

# Print goes to CUPS's PDF printer (packages cups, cups-pdf) where they are installed.
if command -v cupsd >/dev/null && [ -d /usr/share/ppd/cups-pdf ]; then
    lpstat -r 2>/dev/null | grep -q "is running" || { cupsd; for _ in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.1; done; }
    if ! lpstat -d 2>/dev/null | grep -q 'destination:'; then
        lpadmin -p PDF -E -v cups-pdf:/ -P "$(ls /usr/share/ppd/cups-pdf/*.ppd | head -1)" && lpadmin -d PDF
    fi
fi

if [ -z "$DISPLAY" ]; then RUN="xvfb-run -a"; else RUN=""; fi
# The PDF reader that Help starts is a stand-in too (stubs/pdfreader).
PATH="$ROOT/stubs/pdfreader:$PATH" LD_PRELOAD="$LIB" MONO_IOMAP=all $RUN mono "$APP"
