#!/usr/bin/env bash
# Installs what a new machine lacks to build and run SK5031: Mono, Xvfb, libgdiplus, IPA fonts,
# PostgreSQL (the stand-in for the Oracle server).
set -eu
need=()
command -v mono >/dev/null || need+=(mono-devel)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
[ -e /usr/lib/libgdiplus.so ] || [ -e /usr/lib/x86_64-linux-gnu/libgdiplus.so.0 ] || need+=(libgdiplus)
[ -d /usr/share/fonts/opentype/ipafont-gothic ] || need+=(fonts-ipafont)
command -v initdb >/dev/null || ls /usr/lib/postgresql/*/bin/initdb >/dev/null 2>&1 || need+=(postgresql)
command -v psql >/dev/null || need+=(postgresql-client)
if [ ${#need[@]} -gt 0 ]; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get update -qq
  apt-get install -y -qq "${need[@]}" >/dev/null
fi
