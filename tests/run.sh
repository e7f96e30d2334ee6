#!/usr/bin/env bash
# The test command: installs what is missing, builds, starts a throwaway PostgreSQL and runs the
# xunit tests under Mono and Xvfb.
set -eu
cd "$(dirname "$0")/.."
bash stubs/install.sh
dotnet build tests/SK5031.Tests/SK5031.Tests.vbproj -v q -nologo
out=tests/SK5031.Tests/bin/Debug/net48
pkgs=$(dotnet nuget locals global-packages -l | sed "s/^global-packages: *//")
cp "$pkgs"/xunit.runner.console/2.9.3/tools/net472/xunit.* "$out/"
export SK5031_TEST_PG_PORT=${SK5031_TEST_PG_PORT:-54329}
pgdir=$(mktemp -d /tmp/sk5031-test-pg.XXXXXX)
stop() { if [ "$(id -u)" = 0 ]; then su postgres -s /bin/bash -c "pg_ctl -D '$pgdir' -m fast stop" >/dev/null 2>&1; else pg_ctl -D "$pgdir" -m fast stop >/dev/null 2>&1; fi; rm -rf "$pgdir"; }
export PATH="$PATH:$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | tail -n 1)"
trap stop EXIT
bash stubs/pg.sh "$pgdir" "$SK5031_TEST_PG_PORT"
cd "$out"
log=$(mktemp)
set +e
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe SK5031.Tests.dll -parallel none "$@" 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
set -e
# the plain closing line: N passed, N failed
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" |
  awk '{print $1-$2-$3-$4 " passed, " $2+$3 " failed, " $4 " skipped"}'
rm -f "$log"
exit $rc
