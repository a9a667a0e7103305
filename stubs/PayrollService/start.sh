#!/usr/bin/env bash
# Starts the payroll service stand-in (this folder: it stands in for the payroll web service that
# the client's wsSalary calls) in the background on the port of the service address in
# src/app.config, builds it first if needed, and waits until it answers. Stop it with
# kill "$(cat stubs/PayrollService/run/pid)".
set -eu
here=$(cd "$(dirname "$0")" && pwd)
url=$(grep -o 'http://localhost:[0-9]*/wsSalary.asmx' "$here/../../src/app.config")
port=${url#http://localhost:}
port=${port%%/*}
if curl -s -o /dev/null "$url"; then exit 0; fi
exe=$here/site/bin/PayrollService.exe
if [ ! -f "$exe" ] || [ -n "$(find "$here" -maxdepth 1 -newer "$exe" -name '*.vb*')" ]; then
  dotnet build "$here/PayrollService.vbproj" -nologo -v q >&2
fi
mkdir -p "$here/run/tmp"
TMPDIR=$here/run/tmp nohup mono "$exe" "$port" "$here/site" >"$here/run/service.log" 2>&1 &
echo $! >"$here/run/pid"
for _ in $(seq 150); do
  if curl -s -o /dev/null "$url"; then exit 0; fi
  sleep 0.2
done
echo "The payroll service did not answer on port $port: see $here/run/service.log" >&2
exit 1
