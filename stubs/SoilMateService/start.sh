#!/bin/bash
# Starts the CornerPost / SoilMate web service stand-in (stubs/SoilMateService): builds its class library into
# www/bin, seeds its store with src/Database's table and reference-row scripts, and serves
# http://127.0.0.1:82/SoilMateService/SoilMateService.asmx (the address in src/App.config) with Debian's Mono
# ASP.NET host. Debian 12's xsp4 (mono-xsp4 4.2) cannot start under its Mono 6.8 (TypeLoadException on
# Mono.Security.Protocol.Tls, mono/mono#18500), so the same XSP project's FastCGI host (mono-fastcgi-server4)
# runs the application behind lighttpd.
# Usage: stubs/SoilMateService/start.sh <data folder> [http port] [fastcgi port]; prints the PIDs on its last line.
set -e
cd "$(dirname "$0")/../.."
DATA=${1:-data/soilmateservice}; PORT=${2:-82}; FCGI=${3:-9082}
for p in mono-fastcgi-server4 lighttpd; do
  dpkg -s $p >/dev/null 2>&1 || { export DEBIAN_FRONTEND=noninteractive; apt-get update -qq >&2; apt-get install -y -qq $p >&2; }
done
# Debian's lighttpd package starts its own server on port 80 when installed; only ours is wanted.
[ -f /run/lighttpd.pid ] && { service lighttpd stop >&2 || true; }
dotnet build stubs/SoilMateService/SoilMateService.vbproj -v:q -clp:NoSummary >&2
mkdir -p "$DATA/reference"
DATA=$(cd "$DATA" && pwd)
cp src/Database/01_Tables.sql src/Database/04_ReferenceData.sql "$DATA/reference/"
WWW=$(pwd)/stubs/SoilMateService/www
SOILMATE_SERVICE_DATA="$DATA" nohup fastcgi-mono-server4 /applications=/SoilMateService:"$WWW" \
    /socket=tcp:127.0.0.1:$FCGI > "$DATA/fastcgi.log" 2>&1 &
FPID=$!
sed -e "s|WWWROOT|$WWW|; s|HTTPPORT|$PORT|; s|FCGIPORT|$FCGI|; s|DATADIR|$DATA|g" stubs/SoilMateService/lighttpd.conf > "$DATA/lighttpd.conf"
nohup lighttpd -D -f "$DATA/lighttpd.conf" > "$DATA/lighttpd.out" 2>&1 &
LPID=$!
for i in $(seq 150); do
  curl -sf -o /dev/null "http://127.0.0.1:$PORT/SoilMateService/SoilMateService.asmx?wsdl" && break; sleep 0.2
done
echo $FPID $LPID
