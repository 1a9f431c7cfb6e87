#!/usr/bin/env bash
# Sets up what CalbeNex needs on Debian (Mono, Xvfb with openbox, MariaDB and its ODBC driver),
# then runs the tests ("bash run.sh test") or starts the program ("bash run.sh start").
set -euo pipefail
cd "$(dirname "$0")"
sudo=""; [ "$(id -u)" = 0 ] || sudo=sudo

packages="mono-runtime mono-devel libmono-system-windows-forms4.0-cil libmono-system-data4.0-cil xvfb xauth openbox mariadb-server odbc-mariadb unixodbc"
missing=$(for p in $packages; do dpkg -s "$p" >/dev/null 2>&1 || echo "$p"; done)
if [ -n "$missing" ]; then
  $sudo apt-get update -qq
  $sudo env DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi

$sudo mariadb-admin ping >/dev/null 2>&1 || $sudo service mariadb start >/dev/null
$sudo mariadb -e "CREATE DATABASE IF NOT EXISTS calbenex CHARACTER SET utf8mb4;
  CREATE USER IF NOT EXISTS 'calbenex'@'localhost' IDENTIFIED BY 'calbenex';
  GRANT ALL ON calbenex.* TO 'calbenex'@'localhost';"
mariadb -h 127.0.0.1 -u calbenex -pcalbenex calbenex < db/schema.sql

export DISPLAY=:99
if ! pgrep -x Xvfb >/dev/null; then
  rm -f /tmp/.X11-unix/X99
  Xvfb :99 -screen 0 1280x800x24 >/dev/null 2>&1 &
  for i in $(seq 50); do [ -e /tmp/.X11-unix/X99 ] && break; sleep 0.1; done
fi
pgrep -x openbox >/dev/null || { openbox >/dev/null 2>&1 & sleep 1; }

case "${1:-}" in
  test) dotnet test tests/CalbeNex.Tests.vbproj ;;
  start) dotnet build src/CalbeNex.vbproj -v q -nologo && exec mono src/bin/Debug/net48/CalbeNex.exe ;;
  *) echo "usage: bash run.sh test|start" >&2; exit 2 ;;
esac
