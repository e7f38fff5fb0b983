#!/bin/bash
# Builds and starts WSPR Extractor with its stand-ins: stubs/netns.sh starts the stand-in server in the
# network namespace "wspr", and the program runs in that namespace (under Xvfb when there is no display).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build -nologo -v q src/WSPRExtractor.vbproj
bash stubs/netns.sh up
export MONO_IOMAP=all
# The vendor's share that the licence tool writes to, \\fileserver.example\SOURCECODE\WSPR_licenses, is
# /fileserver.example/SOURCECODE/WSPR_licenses under Mono (MONO_IOMAP turns \ into /).
mkdir -p /fileserver.example/SOURCECODE/WSPR_licenses
exe=src/bin/Debug/net48/WSPRExtractor.exe
# A window program has no console input (none on Windows): the voice test's console reads get an empty one.
exec < /dev/null
if [ -n "${DISPLAY:-}" ]; then
    exec ip netns exec wspr mono "$exe"
else
    exec ip netns exec wspr xvfb-run -a -s "-screen 0 1400x1000x24" mono "$exe"
fi
