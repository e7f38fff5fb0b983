#!/bin/bash
# Builds the program, its stand-ins and its tests, starts the stand-ins (stubs/netns.sh) and runs the
# tests inside the network namespace "wspr" under Xvfb, each test class in a process and a home of its
# own (the program's state is global). Arguments go to the xunit runner instead (one run).
# Ends with one line "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")"
dotnet build -nologo -v q tests/WSPRExtractor.Tests/WSPRExtractor.Tests.vbproj
bash stubs/netns.sh up
runner=$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
# Mono's trust store stays where netns.sh put the test CA.
export XDG_CONFIG_HOME=${XDG_CONFIG_HOME:-$HOME/.config}
export MONO_IOMAP=all
# The vendor's share that the licence tool writes to, \\fileserver.example\SOURCECODE\WSPR_licenses, is
# /fileserver.example/SOURCECODE/WSPR_licenses under Mono (MONO_IOMAP turns \ into /).
mkdir -p /fileserver.example/SOURCECODE/WSPR_licenses
results=$(mktemp -d)

run_xunit() {
    local attempt log pid
    # A second try where the runner gave no summary (Xvfb's display can be taken in between).
    for attempt in 1 2; do
        export HOME=$(mktemp -d)
        log=$HOME/xunit.log
        # Windows Forms threads can keep the runner alive after its summary, so it is stopped once
        # the summary is out (or after 20 minutes).
        setsid ip netns exec wspr xvfb-run -a -s "-screen 0 1400x1000x24" mono "$runner" \
            tests/WSPRExtractor.Tests/bin/Debug/net48/WSPRExtractor.Tests.dll -noshadow -noappdomain "$@" > "$log" 2>&1 &
        pid=$!
        tail -n +1 -f --pid=$pid "$log" &
        for _ in $(seq 1200); do
            kill -0 $pid 2>/dev/null || break
            grep -q 'Total: [0-9]*, Errors' "$log" && sleep 2 && break
            sleep 1
        done
        kill -- -$pid 2>/dev/null || true
        wait $pid 2>/dev/null || true
        sleep 1
        grep -Eo 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' "$log" | tail -1 >> "$results/summary" && return
    done
    echo "Total: 1, Errors: 1, Failed: 0, Skipped: 0" >> "$results/summary"
}

if [ $# -gt 0 ]; then
    run_xunit "$@"
else
    for f in tests/WSPRExtractor.Tests/*Tests.vb; do
        run_xunit -class "WSPR_Extractor.Tests.$(basename "$f" .vb)"
    done
fi
read -r total errors failed skipped <<< "$(awk -F'[:,] *' '{t+=$2; e+=$4; f+=$6; s+=$8} END {print t, e, f, s}' "$results/summary")"
echo "$((total - errors - failed - skipped)) passed, $((failed + errors)) failed"
[ "$((failed + errors))" -eq 0 ]
