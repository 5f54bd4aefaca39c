#!/usr/bin/env bash
# Builds the program, installs the stand-ins of stubs/ and starts the program under Mono in its
# output folder (under Xvfb when there is no display).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/App.vbproj -nologo -v q -clp:ErrorsOnly
work=src/bin/Debug/net48
bash stubs/install.sh "$work"
cd "$work"
if [ -n "${DISPLAY:-}" ]; then exec mono BPCOMCheck.exe; else exec xvfb-run -a mono BPCOMCheck.exe; fi
