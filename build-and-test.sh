#!/usr/bin/env bash
# Builds everything and runs the tests: the test project references both programs, and they
# reference the stand-ins in stubs/, so one `dotnet test` builds them all. The tests run under
# Mono (dotnet test starts the net48 test host with mono) on a virtual X display; the database
# tests need the MariaDB that .ci/run starts. Prints "N passed, N failed" last.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# The test host has now and then aborted with "double free or corruption" in libgdiplus
# (GdipDeleteFont, run by the finalizer thread while the window thread draws). With a nursery
# that holds the whole run, collections and finalizers run only at the code's own GC.Collect.
export MONO_GC_PARAMS="${MONO_GC_PARAMS:-nursery-size=1g}"
RESULTS="tests/QuaveLin.Tests/TestResults"
rm -rf "$RESULTS"

rc=0
timeout 2700 xvfb-run -a dotnet test tests/QuaveLin.Tests/QuaveLin.Tests.vbproj \
    --logger "console;verbosity=normal" --logger "trx;LogFileName=results.trx" \
    --results-directory "$RESULTS" || rc=$?

TRX="$RESULTS/results.trx"
if [ ! -f "$TRX" ]; then
    echo "build or test run failed (exit $rc): no test results" >&2
    [ "$rc" -eq 0 ] && rc=1
    exit "$rc"
fi
count() { grep -o "<Counters [^>]*" "$TRX" | grep -o " $1=\"[0-9]*\"" | grep -o "[0-9]\+"; }
total=$(count total); passed=$(count passed); failed=$(count failed)
notrun=$((total - passed - failed))
[ "$notrun" -gt 0 ] && line_end=", $notrun skipped" || line_end=""
# The failed tests and their messages, last, where a log's tail shows them.
if [ "$failed" -gt 0 ]; then
    echo
    grep -o '<UnitTestResult [^>]*outcome="Failed"' "$TRX" | sed 's/.*testName="\([^"]*\)".*/Failed: \1/' || true
    sed -n '/<Message>/,/<\/Message>/p' "$TRX" | sed 's/<[^>]*>//g' | head -60 || true
fi
echo
echo "${passed} passed, ${failed} failed${line_end}"
if [ "$total" -eq 0 ]; then
    echo "no test ran" >&2
    exit 1
fi
exit "$rc"
