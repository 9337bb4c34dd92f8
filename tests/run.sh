#!/bin/bash
# Builds the whole solution, starts the services the tests use and runs every test under Mono.
# Prints the totals as "N passed, N failed"; exits non-zero when the build or a test fails.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build FS.sln -nologo -v:q
[ -x db/start.sh ] && bash db/start.sh
bash stubs/start-services.sh
export MONO_IOMAP=all
# The desktop programs the code starts by name (xdg-open, explorer.exe, iexplore.exe, calc.exe).
export PATH="$PWD/stubs/Escritorio/path:$PATH"
# The program is written for Spanish settings (dates are day-first).
export LANG=es_ES.UTF-8
PACKAGES_DIR=$(dotnet nuget locals global-packages -l | sed -E 's/^global-packages: //')
RUNNER="$PACKAGES_DIR/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
OUT=$(mktemp)
set +e
timeout 1500 xvfb-run -a mono "$RUNNER" tests/FS.Tests/bin/Debug/net48/FS.Tests.dll -noshadow -parallel none -verbose > "$OUT" 2>&1 &
RUN=$!
# Mono's user32 stand-in (libMonoSupportW) prints each SendMessage the code makes; left out here.
tail -f --pid=$RUN "$OUT" | grep -v "\[STARTING\]\|\[FINISHED\]\|^SendMessage (" &
# Mono can hang unloading the tests' AppDomain after the last test (its timer thread aborted while
# sorting): a minute after "Finished:" the runner is stopped, and the totals are counted from the
# per-test lines that -verbose prints.
while kill -0 $RUN 2>/dev/null && ! grep -q "^  Finished:" "$OUT"; do sleep 2; done
for i in $(seq 1 60); do kill -0 $RUN 2>/dev/null || break; sleep 1; done
kill -0 $RUN 2>/dev/null && pkill -f "xunit.console.exe tests/FS.Tests"
wait $RUN
RC=$?
sleep 1
set -e
# A test that started and never finished (the runner was stopped by the timeout) is named.
grep "\[STARTING\]" "$OUT" | sed -E 's/^ *(.*) \[STARTING\].*/\1/' | while IFS= read -r t; do
  grep -qF "$t [FINISHED]" "$OUT" || echo "Not finished: $t"
done
LINE=$(grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" "$OUT" | tail -1)
if [ -z "$LINE" ] && grep -q "^  Finished:" "$OUT"; then
  LINE="Total: $(grep -c "\[FINISHED\]" "$OUT"), Errors: 0, Failed: $(grep -c "\[FAIL\]" "$OUT"), Skipped: $(grep -c "\[SKIP\]" "$OUT")"
  RC=$(grep -q "\[FAIL\]" "$OUT" && echo 1 || echo 0)
fi
TOTAL=$(echo "$LINE" | sed -E 's/.*Total: ([0-9]+).*/\1/')
ERRS=$(echo "$LINE" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
FAILED=$(echo "$LINE" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
SKIPPED=$(echo "$LINE" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
echo "$((TOTAL - FAILED - SKIPPED)) passed, $((FAILED + ERRS)) failed"
[ -n "$LINE" ] || exit 1
exit $RC
