#!/usr/bin/env bash
# Builds everything, starts the stand-ins on fresh databases and runs the tests under Xvfb; ends with "N passed, N failed" and dotnet test's exit code.
set -u
cd "$(dirname "$0")/.."
bash scripts/install.sh || exit 1
dotnet build Fidelidade.sln -nologo -v q || exit 1
log=$(mktemp)
dados=$(mktemp -d)
pids=$(bash scripts/standins.sh "$dados")
http_proxy=http://127.0.0.1:8099 xvfb-run -a -s "-screen 0 1024x768x24 -noreset" dotnet test tests/Fidelidade.Tests.vbproj --no-build -nologo 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\),.*/\2 passed, \1 failed/p' "$log"
kill $pids 2>/dev/null
rm -rf "$log" "$dados"
exit "$rc"
