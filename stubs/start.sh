#!/bin/bash
# Starts the stand-ins the program talks to on this machine (the README's start step and .ci/run use it):
# installs the Debian packages they need where missing, then starts each one. Prints their PIDs on its last line.
# Usage: stubs/start.sh [SQL port] [data folder] [the program's working folder, where it resolves C:\ paths]
set -e
WORK=${3:-$PWD}
cd "$(dirname "$0")/.."
PORT=${1:-14330}; DATA=${2:-data}
mkdir -p "$DATA"
PIDS=""

# Debian packages (installed only where missing)
PKGS=""
need() { dpkg -s "$1" >/dev/null 2>&1 || PKGS="$PKGS $1"; }
# -- packages --
need dillo                                   # x-www-browser, which xdg-open starts for a web address
need gss-ntlmssp
# NTLM user file for gss-ntlmssp: with NTLM_USER_FILE=<this file> in its environment, Mono's SqlClient logs in with
# Integrated Security=True by NTLM (no domain); any user, as the SQL Server stand-in takes
echo "WORKGROUP:$(id -un):SoilMate" > "$DATA/ntlm_user"
need mono-fastcgi-server4; need lighttpd; need python3-pyftpdlib; need python3-aiosmtpd   # stubs/WebServer
need cups; need printer-driver-cups-pdf                                                   # stubs/WebServer/printer.sh
need xdg-utils; need mupdf                                   # Process.Start of a PDF or URL (xdg-open)
if [ -n "$PKGS" ]; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get update -qq >&2 && apt-get install -y -qq $PKGS >&2
fi

# SQL Server stand-in with the schema loaded and the program's registry override
PIDS="$PIDS $(stubs/SqlServer/start.sh $PORT "$DATA/sql" "$WORK" | tail -1)"
# -- services --
PIDS="$PIDS $(stubs/WebServer/start.sh "$DATA/webserver" | tail -1)"   # web (:80), FTP (:21), SMTP (:25)
PIDS="$PIDS $(stubs/WebServer/printer.sh | tail -1)"                  # CUPS with the PDF printer
PIDS="$PIDS $(stubs/SoilMateService/start.sh "$DATA/soilmateservice" | tail -1)"

echo $PIDS
