#!/bin/bash
# Starts the stand-ins for the other servers SoilMate calls, all on 127.0.0.1 (the README's start step
# and .ci/run start it through stubs/start.sh):
#  - a web server on port 80 with the web root <data folder>/www: Debian's lighttpd serves the static files and
#    hands .asmx/.aspx to Debian's fastcgi-mono-server4 (ASP.NET under Mono; Debian's xsp4 4.2 does not start
#    under Mono 6.8: it needs TLS types that Mono.Security no longer has). It serves the lab's barcode service
#    /SoilMate.LabService/Barcodes.asmx (the class library built from LabService/, in www/bin), the update
#    server's static folder /SoilMate/ (put an Updater.xml there) and the vendor's download site
#    (/daltarexqs.exe, a stand-in support program built from SupportProgram/);
#  - FTP (Debian's python3-pyftpdlib) on port 21: anonymous login, as the program logs in, with write
#    access to <data folder>/ftp, which holds the folder SoilMate/ of the program's FtpURL;
#  - SMTP (Debian's python3-aiosmtpd) on port 25: every message is kept in the maildir <data folder>/mail;
#  - /etc/hosts lines pointing the program's fixed host names mail.mailhost.example (e-mail) and
#    downloads.vendor.example (support program download) at 127.0.0.1.
# Usage: stubs/WebServer/start.sh [data folder]; prints the servers' PIDs on its last line.
set -e
cd "$(dirname "$0")/../.."
DATA=$(mkdir -p "${1:-data/webserver}" && cd "${1:-data/webserver}" && pwd)
dotnet build stubs/WebServer/LabService/LabService.vbproj -v:q -clp:NoSummary >&2
dotnet build stubs/WebServer/SupportProgram/SupportProgram.vbproj -v:q -clp:NoSummary >&2
mkdir -p "$DATA/www/bin" "$DATA/ftp/SoilMate" "$DATA/mail/new" "$DATA/mail/cur" "$DATA/mail/tmp"
cp -r stubs/WebServer/www/. "$DATA/www/"
cp stubs/WebServer/LabService/bin/Debug/net48/SoilMate.LabService.dll "$DATA/www/bin/"
cp stubs/WebServer/SupportProgram/bin/Debug/net48/daltarexqs.exe "$DATA/www/"
for h in mail.mailhost.example downloads.vendor.example; do
  grep -q "[[:space:]]$h\$" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts
done
rm -f "$DATA/mono.sock"
fastcgi-mono-server4 --applications=/:"$DATA/www" --socket=unix:"$DATA/mono.sock" > "$DATA/fastcgi.log" 2>&1 &
PIDS=$!
for i in $(seq 150); do [ -S "$DATA/mono.sock" ] && break; sleep 0.1; done
sed -e "s#WEBROOT#$DATA/www#; s#MONOSOCKET#$DATA/mono.sock#; s#DATA/#$DATA/#g" stubs/WebServer/lighttpd.conf > "$DATA/lighttpd.conf"
lighttpd -D -f "$DATA/lighttpd.conf" > "$DATA/lighttpd.log" 2>&1 &
PIDS="$PIDS $!"
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -d "$DATA/ftp" -w > "$DATA/ftp.log" 2>&1 &
PIDS="$PIDS $!"
/usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:25 -c aiosmtpd.handlers.Mailbox "$DATA/mail" > "$DATA/smtp.log" 2>&1 &
PIDS="$PIDS $!"
for i in $(seq 150); do
  (exec 3<>/dev/tcp/127.0.0.1/21 && exec 3<>/dev/tcp/127.0.0.1/25) 2>/dev/null && \
    curl -sf -o /dev/null "http://127.0.0.1/SoilMate.LabService/Barcodes.asmx?wsdl" && break
  sleep 0.2
done
echo $PIDS
