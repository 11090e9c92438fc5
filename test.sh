#!/bin/bash
# Builds every project and runs every test. Starts what the tests need (Xvfb for the windows,
# the stand-ins from stubs/) and stops it again when done.
set -e -o pipefail
cd "$(dirname "$0")"
pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT
Xvfb :97 -screen 0 1024x768x24 >/dev/null 2>&1 & pids+=($!)
export DISPLAY=:97
dotnet build All.slnx
pids+=($(stubs/SqlServer/start.sh))
source stubs/kerberos/start.sh && pids+=($KDC_PID)
pids+=($(009_SqlXmlTestClient/host/start.sh))
log="${TMPDIR:-/tmp}/test-run.log"
status=0
dotnet test All.slnx --no-build 2>&1 | tee "$log" || status=$?
grep -oE "Failed: +[0-9]+, Passed: +[0-9]+" "$log" | awk '{f += $2; p += $4} END {print p+0 " passed, " f+0 " failed"}'
exit $status
