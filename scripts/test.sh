#!/bin/bash
# Builds every part and runs the tests under Mono (and Xvfb where there is no display).
set -e
cd "$(dirname "$0")/.."
dotnet build Main.sln -c Debug -nologo -v q
export MONO_IOMAP=all
# Mono's SerialPort.Open on a pseudo-terminal (tests/SerialTests.vb) needs this preload.
mkdir -p stubs/ptyioctl/bin && gcc -shared -fPIC -o stubs/ptyioctl/bin/libptyioctl.so stubs/ptyioctl/ptyioctl.c -ldl
export LD_PRELOAD="$PWD/stubs/ptyioctl/bin/libptyioctl.so"
OUT=tests/bin/Debug/net48
if [ -z "$DISPLAY" ]; then RUN="xvfb-run -a"; else RUN=""; fi
(cd "$OUT" && $RUN mono xunit.console.exe Tests.dll -parallel none)
