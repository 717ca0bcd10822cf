#!/bin/bash
# Builds everything and runs every test against a fresh private MariaDB in run-tests/.
source "$(dirname "$0")/lib.sh"
PORT=${DALRAVEL_TEST_DB_PORT:-3391}
RUN="$ROOT/run-tests"
install_packages xvfb xauth
[ -f "$RUN/mysql.pid" ] && kill "$(cat "$RUN/mysql.pid")" 2>/dev/null && sleep 3
rm -rf "$RUN"
start_db "$RUN" "$PORT"
write_config "$RUN" "$PORT"
build tests/DALRAVEL.Tests/DALRAVEL.Tests.vbproj
RUNNER=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
cd "$RUN"
set +e
DALRAVEL_WORKDIR="$RUN" xvfb-run -a -s "-screen 0 1600x1000x24" mono "$RUNNER" "$ROOT/tests/DALRAVEL.Tests/bin/Release/net48/DALRAVEL.Tests.dll" -noappdomain -verbose 2>&1 | tee "$RUN/tests.log"
kill "$(cat "$RUN/mysql.pid")" 2>/dev/null
summary=$(grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" "$RUN/tests.log" | tail -1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$summary")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$summary")
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$summary")
echo "$(( ${total:-0} - ${failed:-0} )) passed, $(( ${failed:-0} + ${errors:-0} )) failed"
# Judged by the summary: Mono may crash in a WinForms finalizer after the runner has finished.
[ -n "$summary" ] && [ "${failed:-1}" -eq 0 ] && [ "${errors:-1}" -eq 0 ]
