#!/bin/bash
# Builds the program, its stand-ins and its tests, starts the stand-ins (stubs/netns.sh) and runs the
# tests inside the network namespace "wspr" under Xvfb. Ends with one line "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")"
dotnet build -nologo -v q tests/WSPRExtractor.Tests/WSPRExtractor.Tests.vbproj
bash stubs/netns.sh up
runner=$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
# The tests keep their settings and files in a home of their own; Mono's trust store stays where
# netns.sh put the test CA.
export XDG_CONFIG_HOME=${XDG_CONFIG_HOME:-$HOME/.config}
export HOME=$(mktemp -d)
export MONO_IOMAP=all
# The vendor's share that the licence tool writes to, \\fileserver.example\SOURCECODE\WSPR_licenses, is
# /fileserver.example/SOURCECODE/WSPR_licenses under Mono (MONO_IOMAP turns \ into /).
mkdir -p /fileserver.example/SOURCECODE/WSPR_licenses
set +e
ip netns exec wspr xvfb-run -a -s "-screen 0 1400x1000x24" mono "$runner" \
    tests/WSPRExtractor.Tests/bin/Debug/net48/WSPRExtractor.Tests.dll -noshadow "$@" 2>&1 | tee "$HOME/xunit.log"
rc=${PIPESTATUS[0]}
set -e
summary=$(grep -Eo 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' "$HOME/xunit.log" | tail -1)
read -r total errors failed skipped <<< "$(echo "$summary" | grep -Eo '[0-9]+' | tr '\n' ' ')"
echo "${total:+$((total - errors - failed - skipped))} passed, $((${failed:-0} + ${errors:-0})) failed"
[ -n "$summary" ] && [ "$rc" -eq 0 ]
