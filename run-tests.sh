#!/usr/bin/env bash
# Builds the program, its stand-ins and its tests, and runs the tests under Mono inside Xvfb.
# Installs Mono, libgdiplus and Xvfb from Debian's packages when they are missing.
# The last line it prints reads "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")"

missing=""
[ -e /usr/lib/mono/4.5/Facades/System.Runtime.dll ] || missing="$missing mono-complete"
[ -n "$(ls /usr/lib/libgdiplus.so* /usr/lib/*/libgdiplus.so* 2>/dev/null)" ] || missing="$missing libgdiplus"
command -v xvfb-run >/dev/null 2>&1 || missing="$missing xvfb"
command -v xauth >/dev/null 2>&1 || missing="$missing xauth"
if [ -n "$missing" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi

dotnet build tests/App.Tests/App.Tests.vbproj -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"

export MONO_IOMAP=all
log=$(mktemp)
status=0
# The tests run with a settings folder of their own that starts empty on every run (a fresh HOME, no
# XDG_CONFIG_HOME), so no run sees the settings that another run or the user left.
testhome=$(mktemp -d)
# The tests create the program's forms, which share one window system: they run one at a time.
# A test that ends on the program's error path waits on a modal message box; the run is stopped after
# 600 s and the test that was running counts as failed.
# They run in the runner's own application domain (-noappdomain), so the summary is printed before Mono
# finalizes what the tests left (see below).
HOME="$testhome" XDG_CONFIG_HOME= timeout 600 xvfb-run -a mono "$runner" tests/App.Tests/bin/Debug/net48/App.Tests.dll \
  -parallel none -noappdomain -verbose 2>&1 | tee "$log" || status=$?
rm -rf "$testhome"
summary=$(grep -E 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' "$log" | tail -1 || true)
if [ -z "$summary" ]; then
  finished=$(grep -c '\[FINISHED\]' "$log" || true)
  failed=$(grep -c '\[FAIL\]' "$log" || true)
  echo "$((finished - failed)) passed, $((failed + 1)) failed"
  exit 1
fi
n() { echo "$summary" | sed -E "s/.*$1: ([0-9]+).*/\1/"; }
total=$(n Total); errors=$(n Errors); failed=$(n Failed); skipped=$(n Skipped)
# In about one run in ten Mono aborts as it exits, after the summary: libgdiplus's heap check fails while the
# runtime finalizes the drawing objects left at exit (GdipDeleteFont, GdipDeleteStringFormat). The results are
# complete by then, so that abort is reported and not counted; an abort before the summary fails the run above.
if [ "$status" -eq 134 ]; then
  echo "mono aborted at exit, after the summary; the results above are complete"
  status=0
fi
echo "$((total - errors - failed - skipped)) passed, $((failed + errors)) failed"
[ "$status" -eq 0 ] && [ "$((failed + errors))" -eq 0 ]
