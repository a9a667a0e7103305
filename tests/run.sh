#!/usr/bin/env bash
# Builds everything, starts the payroll service stand-in and runs all tests under Xvfb.
set -u
cd "$(dirname "$0")/.."
rm -f tests/bin/last-run.txt
dotnet build tests/Tests.vbproj -nologo -v q || exit 1
bash stubs/PayrollService/start.sh || exit 1
export MONO_IOMAP=all LANG=C.UTF-8
timeout 900 xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" \
  mono --debug "${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.16.3/tools/nunit3-console.exe" \
  tests/bin/Debug/net48/Tests.dll --inprocess --noresult --timeout=60000 | tee tests/bin/last-run.txt
exit "${PIPESTATUS[0]}"
