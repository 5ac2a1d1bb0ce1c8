#!/usr/bin/env bash
# Builds the program, the meter stand-in and the tests, then runs the tests under Mono on an X
# display with a window manager (Xvfb and openbox where no display is set). The program's
# settings and debug log go to a home folder of the run's own. The last line gives the totals.
cd "$(dirname "$0")/.." || exit 1
dotnet build tests/LP100A.Tests.vbproj -nologo -v q || exit 1
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
results=$(mktemp)
export XAUTHORITY="${XAUTHORITY:-$HOME/.Xauthority}" MONO_IOMAP=all HOME="$(mktemp -d)"
run="openbox & sleep 1; mono --debug '$runner' tests/bin/Debug/net48/LP100A.Tests.dll -xml '$results'; s=\$?; kill %1; exit \$s"
if [ -n "${DISPLAY:-}" ]; then bash -c "$run"; else xvfb-run -a -s '-screen 0 1024x768x24' bash -c "$run"; fi
status=$?
count() { grep -o "$1=\"[0-9]*\"" "$results" | head -n 1 | grep -o '[0-9]*' || echo 0; }
echo "$(count passed) passed, $(count failed) failed"
exit $status
