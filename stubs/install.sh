#!/usr/bin/env bash
# Installs the stand-ins (never the program itself): builds the host program stand-in and runs it
# with /regserver, which writes the registry keys and services the check reads, and lays out
# Debian's pandoc where the HTML to RTF converter looks for it (C:\temp\pandoc.exe), in the folder
# given as the first argument, the working folder of the program.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
work=${1:-.}
dotnet build "$here/Host/Host.vbproj" -nologo -v q -clp:ErrorsOnly
mono "$here/Host/bin/Debug/net48/Host.exe" /regserver
pandoc=$(command -v pandoc)
mkdir -p "$work/C:/temp"
ln -sf "$pandoc" "$work/C:\\temp\\pandoc.exe"
ln -sf "$pandoc" "$work/C:/temp/pandoc.exe"
