#!/bin/bash
# Builds both parts and the tests, starts the servers the tests use and runs every test under Mono.
set -e
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj -nologo -v q
bash tests/servers.sh
export MONO_IOMAP=all PATH="$PWD/stubs:$PATH"
cd tests/bin/Debug/net48
# Without a display the tests run under xvfb-run, with openbox as the window manager that
# minimizing needs.
if [ -z "$DISPLAY" ]; then exec xvfb-run -a bash -c 'openbox & sleep 1; mono Tests.exe "$@"' tests "$@"; else exec mono Tests.exe "$@"; fi
