#!/usr/bin/env bash
# The build-and-test command: builds the stand-ins, both parts and the tests, starts the project's own
# MariaDB (when the schema is there), runs every test project under Mono (and Xvfb), prints "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
ROOT=$(pwd)
export MONO_IOMAP=all DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1

if ! dotnet build TALDEDOR.slnx -nologo -clp:"ErrorsOnly;Summary" > /tmp/ci-build.log 2>&1; then
  grep -E "error" /tmp/ci-build.log | sort -u | head -50
  echo "0 passed, 1 failed"
  exit 1
fi

# The project's own MariaDB for the tests that need one (db/localdb.sh; never the system service).
if [ -f 002_TALDEDOR/db/localdb.sh ]; then
  export TALDEDOR_TEST_DBDIR=${TALDEDOR_TEST_DBDIR:-/tmp/taldedor-ci-db} TALDEDOR_TEST_DBPORT=${TALDEDOR_TEST_DBPORT:-3407}
  bash 002_TALDEDOR/db/localdb.sh start "$TALDEDOR_TEST_DBDIR" "$TALDEDOR_TEST_DBPORT" || { echo "0 passed, 1 failed"; exit 1; }
fi

RUNNER=$(find "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48" -name xunit.console.exe | head -1)

# One X server of our own for the whole run (the forms need a display).
for n in $(seq 91 140); do [ -e /tmp/.X$n-lock ] || [ -e /tmp/.X11-unix/X$n ] || { DISP=$n; break; }; done
Xvfb ":$DISP" -screen 0 1366x768x24 -nolisten tcp -noreset > /tmp/ci-xvfb.log 2>&1 &
XVFB_PID=$!
trap 'kill $XVFB_PID 2>/dev/null' EXIT
for i in $(seq 1 50); do [ -e "/tmp/.X11-unix/X$DISP" ] && break; sleep 0.2; done
export DISPLAY=":$DISP"

passed=0; failed=0
run_xunit() {  # run_xunit DLL XML [xunit args...]: one Mono process; adds its counts (no XML = a failure)
  local dll=$1 xml=$2; shift 2
  for attempt in 1 2 3; do
    rm -f "$xml"
    timeout -k 15 150 mono "$RUNNER" "$dll" -xml "$xml" -noshadow -parallel none "$@" 2>&1 | tail -40
    [ -f "$xml" ] && break
    # No result at all: the process died or hung (Mono's libgdiplus can crash freeing fonts); run the class again.
    echo "(no result from this run; running it again)"
  done
  if [ -f "$xml" ]; then
    p=$(grep -o 'passed="[0-9]*"' "$xml" | head -1 | grep -o '[0-9]*'); f=$(grep -o 'failed="[0-9]*"' "$xml" | head -1 | grep -o '[0-9]*')
    e=$(grep -o 'errors="[0-9]*"' "$xml" | head -1 | grep -o '[0-9]*')
    passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0} + ${e:-0}))
  else
    failed=$((failed + 1))
  fi
}
for proj in $(grep -o "tests/[^\"]*\.vbproj" TALDEDOR.slnx); do
  name=$(basename "$proj" .vbproj)
  dll="$(dirname "$proj")/bin/Debug/net48/$name.dll"
  classes=$(grep -ho "^Public Class [A-Za-z0-9_]*Tests\b" "$(dirname "$proj")"/*.vb | awk '{print $3}')
  if [ "$name" = "TALDEDOR.Tests" ]; then
    # The program's forms: one process a test class, each with a fresh database and main window of its own.
    for c in $classes; do run_xunit "$dll" "/tmp/ci-$name-$c.xml" -class "TALDEDOR.Tests.$c"; done
  else
    run_xunit "$dll" "/tmp/ci-$name.xml"
  fi
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ]
