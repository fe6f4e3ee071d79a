#!/bin/bash
# Builds every part and runs the tests under Mono (and Xvfb where there is no display).
set -e
cd "$(dirname "$0")/.."
dotnet build Main.sln -c Debug -nologo -v q
export MONO_IOMAP=all
OUT=tests/bin/Debug/net48
if [ -z "$DISPLAY" ]; then RUN="xvfb-run -a"; else RUN=""; fi
(cd "$OUT" && $RUN mono xunit.console.exe Tests.dll -parallel none)
