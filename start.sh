#!/bin/bash
# Starts the stand-ins from stubs/ and then the program.
set -e
cd "$(dirname "$0")"
export LANG=tr_TR.UTF-8 MONO_IOMAP=all
[ -f stubs/start-services.sh ] && bash stubs/start-services.sh
dotnet build src/stokprogram.vbproj -v q -nologo >/dev/null
exec mono src/bin/Debug/net48/stokprogram.exe
