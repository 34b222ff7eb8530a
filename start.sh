#!/bin/bash
# Builds and starts MELDETRA under Mono, with the stand-ins of stubs/ first on PATH.
set -e
cd "$(dirname "$0")"
dotnet build MELDETRA/src/MELDETRA.vbproj -nologo -v q
export MONO_IOMAP=all PATH="$PWD/stubs:$PATH"
cd MELDETRA/src/bin/Debug/net48
if [ -z "$DISPLAY" ]; then exec xvfb-run -a mono MELDETRA.exe; else exec mono MELDETRA.exe; fi
