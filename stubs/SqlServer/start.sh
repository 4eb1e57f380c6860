#!/bin/bash
# Starts the SQL Server stand-in (stubs/SqlServer) on 127.0.0.1, loads src/Database/ into a fresh
# catalog SoilMate2010 with the sqlcmd stand-in, and writes the program's registry override
# (HKLM Software\JalraNia\SoilMate, in Mono's registry folder) so it connects there.
# Usage: stubs/SqlServer/start.sh [port] [data folder] [program's working folder]; prints the server's PID on its
# last line. With the working folder given, the server resolves the Windows paths the program hands it (BACKUP TO
# DISK='C:\...') there, as Mono does for the program; without it, 'C:\x\y' is /x/y.
set -e
cd "$(dirname "$0")/../.."
PORT=${1:-14330}; DATA=${2:-data/sql}; WORK=${3:-}
dotnet build stubs/SqlServer/SqlServer.vbproj -v:q -clp:NoSummary >&2
dotnet build stubs/SqlServer/sqlcmd/sqlcmd.vbproj -v:q -clp:NoSummary >&2
rm -rf "$DATA"; mkdir -p "$DATA"
# the program's install folder C:\SoilMate\Database (backups, update logs), where Mono puts it for the program
[ -z "$WORK" ] || mkdir -p "$WORK/C:/SoilMate/Database"
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll $PORT "$DATA" ${WORK:+"$WORK"} > "$DATA/../sqlserver.log" 2>&1 &
PID=$!
for i in $(seq 200); do grep -q listening "$DATA/../sqlserver.log" && break; sleep 0.1; done
SQLCMD="dotnet stubs/SqlServer/sqlcmd/bin/Debug/net10.0/sqlcmd.dll -S 127.0.0.1,$PORT -U sa -P SoilMate -b"
$SQLCMD -d master -Q "CREATE DATABASE SoilMate2010" >&2
for f in src/Database/0*.sql; do $SQLCMD -d SoilMate2010 -i "$f" >&2; done
REG=${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine/software/jalrania/soilmate
mkdir -p $REG
cat > $REG/values.xml <<XML
<values>
<value name="UseConfigConnection" type="string">True</value>
<value name="ConnectionString" type="string">Data Source=127.0.0.1,$PORT;Initial Catalog=SoilMate2010;User ID=sa;Password=SoilMate;</value>
</values>
XML
echo $PID
