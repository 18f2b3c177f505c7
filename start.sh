#!/bin/bash
# Builds and starts ObdeRo under Mono (under Xvfb when there is no display).
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build 002_ObdeRo/src/ObdeRo.csproj -nologo -v q || exit 1
cd 002_ObdeRo/src/bin/Debug
if [ -z "$DISPLAY" ]; then exec xvfb-run -a mono ObdeRo.exe "$@"; else exec mono ObdeRo.exe "$@"; fi
