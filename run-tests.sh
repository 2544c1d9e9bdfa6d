#!/bin/bash
# Builds every part and runs all the tests (the C# parts' and 003's) under Mono, with an Xvfb display for the forms.
set -eo pipefail
cd "$(dirname "$0")"
dotnet build EvvoLin.slnx -v:q -nologo
# The runner is copied so that its config can keep the run going past an exception on the finalizer thread:
# Mono's Form finalizer takes a dialog off its owner, whose font may be finalized already (.NET's never does).
runner=$(mktemp -d)/xunit.console.exe
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* "$(dirname "$runner")"
sed -i 's|<runtime>|<runtime><legacyUnhandledExceptionPolicy enabled="1" />|' "$runner.config"
export MONO_IOMAP=all
if [ -z "$DISPLAY" ]; then
  n=99
  while [ -e /tmp/.X$n-lock ]; do n=$((n + 1)); done
  Xvfb :$n -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb 2>/dev/null || true' EXIT
  export DISPLAY=:$n
  sleep 1
fi
status=0
# The tests write the program's registry settings and store folder: keep them in a home of their own.
testhome=$(mktemp -d)
# Mono's forms and SQLite statements are left to the finalizer, whose GDI+ and SQLite calls can meet the UI
# thread's and corrupt memory: a large nursery keeps collections to the quiet points where the tests ask for one.
export MONO_GC_PARAMS=nursery-size=512m
# Runs a test assembly (with the runner's filters given); Mono's crash reporter can hang after a native crash: such a
# run is ended and made again, three tries at most.
run_tests() {
  local dll=$1 try second run
  shift
  for try in 1 2 3; do
    (cd "$(dirname "$dll")" && HOME=$testhome exec mono "$runner" "$(basename "$dll")" -noshadow "$@") > /tmp/xunit-run.$$ 2>&1 &
    run=$!
    for second in $(seq 1 900); do
      kill -0 $run 2>/dev/null || break
      grep -q "Native Crash Reporting" /tmp/xunit-run.$$ && { sleep 2; break; }
      sleep 1
    done
    kill -9 $run 2>/dev/null || true
    wait $run 2>/dev/null || true
    cat /tmp/xunit-run.$$
    grep -q "Total: " /tmp/xunit-run.$$ && break
    echo "The test runner ended without its summary (a crash of the runtime): running $* again."
  done
  grep "Total: " /tmp/xunit-run.$$ >> /tmp/xunit-summary.$$ || status=1
  grep -q "Total: .*Errors: 0, Failed: 0," /tmp/xunit-run.$$ || status=1
}
run_tests tests/SmallParts.Tests/bin/Debug/net48/SmallParts.Tests.dll
# 003's tests a class a process, so that a crash of the runtime costs one class's run
for class in $(grep -l "<Fact>" tests/EvvoLin.Tests/*.vb | xargs grep -ho "^Public Class [A-Za-z]*" | cut -d" " -f3); do
  run_tests tests/EvvoLin.Tests/bin/Debug/net48/EvvoLin.Tests.dll -class "EvvoLin.Tests.$class"
done
# One closing line for all the runs: "N passed, N failed".
awk '/Total: /{for(i=1;i<=NF;i++){if($i=="Total:")t+=$(i+1);if($i=="Failed:")f+=$(i+1);if($i=="Errors:")e+=$(i+1)}} END{gsub(",","",t);print t-f-e " passed, " f+e " failed"}' /tmp/xunit-summary.$$
rm -rf /tmp/xunit-summary.$$ /tmp/xunit-run.$$ "$testhome" "$(dirname "$runner")"
exit $status
