#!/usr/bin/env bash
# Installs what a new machine lacks, builds, starts the site (start.sh), runs all tests against it
# and stops it again.
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
need=""
for p in mono-devel mono-fastcgi-server4 nginx-light postgresql curl; do
    dpkg -s "$p" > /dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $need
fi
(cd "$ROOT" && npm ci --no-audit --no-fund)

# The tests are built before the site starts: a later build of App.dll would restart the site.
dotnet build "$ROOT/tests/BillView.Tests" -nologo -v:q
trap 'bash "$ROOT/stop.sh"' EXIT
# The site runs under a locale that writes decimals with a comma, as a server may.
SITE_LANG=pt_BR.UTF-8 bash "$ROOT/start.sh"
set +e
dotnet test "$ROOT/tests/BillView.Tests" --no-build 2>&1 | tee "${RUN_DIR:-/tmp/billview}/test.log"
status=${PIPESTATUS[0]}
set -e
sed -n -E 's/.*Failed: +([0-9]+), Passed: +([0-9]+), Skipped: +([0-9]+).*/\2 passed, \1 failed, \3 skipped/p' "${RUN_DIR:-/tmp/billview}/test.log"
exit "$status"
