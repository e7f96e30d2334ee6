#!/usr/bin/env bash
# Starts SK5031 on the sample database. On first start it installs what is missing, builds, and
# creates the local PostgreSQL (stand-in for the Oracle server) with schema, messages and sample
# data; the settings file src/INI/初期設定.xml points at it (localhost:54320, database sk5031).
set -eu
cd "$(dirname "$0")/.."
bash stubs/install.sh
exe=src/bin/Debug/net48/SK5031.exe
[ -f "$exe" ] || dotnet build src/SK5031.vbproj -v q -nologo
port=54320 dir=${SK5031_PGDATA:-/var/tmp/sk5031/pgdata}
bash stubs/pg.sh "$dir" "$port"
if ! psql -h 127.0.0.1 -p $port -U postgres -lqt | cut -d'|' -f1 | grep -qw sk5031; then
  psql -h 127.0.0.1 -p $port -U postgres -q -c "CREATE DATABASE sk5031"
  cat stubs/schema.sql stubs/messages.sql stubs/sample.sql | psql -h 127.0.0.1 -p $port -U postgres -d sk5031 -q -v ON_ERROR_STOP=1
fi
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then
  mono "$exe"
else
  xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe"
fi
