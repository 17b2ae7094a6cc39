#!/usr/bin/env bash
# Installs on a new machine everything the suite needs to build, test and start.
set -euo pipefail
export DEBIAN_FRONTEND=noninteractive
PKGS="mono-complete mono-fastcgi-server4 nginx-light mariadb-server xvfb xauth python3"
missing=""
for p in $PKGS; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
  apt-get update -qq
  apt-get install -y -qq $missing >/dev/null
fi
cd "$(dirname "$0")/.."
dotnet restore tests/Tests.vbproj -v q
