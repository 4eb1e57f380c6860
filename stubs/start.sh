#!/bin/bash
# Starts the stand-ins the program talks to on this machine (the README's start step and .ci/run use it):
# installs the Debian packages they need where missing, then starts each one. Prints their PIDs on its last line.
# Usage: stubs/start.sh [SQL port] [data folder]
set -e
cd "$(dirname "$0")/.."
PORT=${1:-14330}; DATA=${2:-data}
mkdir -p "$DATA"
PIDS=""

# Debian packages (installed only where missing)
PKGS=""
need() { dpkg -s "$1" >/dev/null 2>&1 || PKGS="$PKGS $1"; }
# -- packages --
need mono-fastcgi-server4
need lighttpd
if [ -n "$PKGS" ]; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get update -qq >&2 && apt-get install -y -qq $PKGS >&2
fi

# SQL Server stand-in with the schema loaded and the program's registry override
PIDS="$PIDS $(stubs/SqlServer/start.sh $PORT "$DATA/sql" | tail -1)"
# -- services --
PIDS="$PIDS $(stubs/SoilMateService/start.sh "$DATA/soilmateservice" | tail -1)"

echo $PIDS
