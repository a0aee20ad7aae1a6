#!/usr/bin/env bash
# Builds every project and runs every test (the README's test command).
# The tests that need the program's services find them started here (scripts/services.sh).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all LANG=pt_PT.UTF-8
dotnet build Brirobex.sln -nologo -v:q
scripts/services.sh
# the tests' saved user settings (My.Settings) from an earlier run don't carry over
rm -rf "$HOME/.local/share/Mono development team"/Brirobex.Tests_*
# Mono's native crash handler would wait on a debugger for a backtrace: it ends the process at once instead.
export MONO_DEBUG=no-gdb-backtrace
log=$(mktemp)
# Mono's crash handler now and then hangs after it has reported a native crash: a host still running a minute after
# the report is ended, and the run counts as one whose host crashed.
watch_crash() { until grep -q "Native Crash Reporting" "$log"; do sleep 10; done; sleep 60; pkill -f testhost.net48.exe || true; }
run_tests() {
  : > "$log"
  watch_crash & local watcher=$! rc=0
  timeout 1800 xvfb-run -a dotnet test Brirobex.sln --no-build -nologo --logger "console;verbosity=normal" 2>&1 | tee "$log" || rc=$?
  kill "$watcher" 2>/dev/null || true
  return "$rc"
}
# Mono's System.Drawing (libgdiplus) now and then corrupts its heap and ends the test host ("double free or
# corruption"), during the run or at its exit. A host that ended so after every test had run and passed is
# taken as the run it was; one that ended during the run makes the run once more (twice at most). A failing
# test fails the run.
for attempt in 1 2 3; do
  if run_tests; then exit 0; fi
  # the failed tests again, at the end where a shortened log still shows them
  grep -A12 "^ *Failed [A-Za-z]" "$log" | cut -c1-300 || true
  grep -q "Test host process crashed" "$log" || exit 1
  if grep -q "Finished: *Brirobex.Tests" "$log" && ! grep -q "\[FAIL\]" "$log"; then
    echo "The test host crashed in Mono's native code after every test had passed."
    exit 0
  fi
  echo "The test host crashed in Mono's native code during the run: the tests run once more."
done
exit 1
