#!/bin/bash
# A printer for the jobs that print straight to a printer (Tools > Download Barcodes prints its sheet with
# System.Drawing.Printing to the printer chosen in its list): Debian's CUPS with the PDF printer of
# printer-driver-cups-pdf, queue "PDF", made the default. Each printout becomes a PDF file in the PDF folder of
# the home directory of the user who prints (/root/PDF for root; see /etc/cups/cups-pdf.conf).
# Usage: stubs/WebServer/printer.sh; prints cupsd's PID on its last line.
set -e
[ -s /run/cups/cupsd.pid ] && kill -0 "$(cat /run/cups/cupsd.pid)" 2>/dev/null || cupsd
for i in $(seq 50); do lpstat -r >/dev/null 2>&1 && break; sleep 0.2; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF
cat /run/cups/cupsd.pid
