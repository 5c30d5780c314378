#!/bin/bash
# Builds the program and runs its tests under Xvfb and Mono, with the stand-ins started.
set -e
cd "$(dirname "$0")"
export LANG=tr_TR.UTF-8 MONO_IOMAP=all
[ -f stubs/start-services.sh ] && bash stubs/start-services.sh --fresh
xvfb-run -a dotnet test tests/stokprogram.Tests
