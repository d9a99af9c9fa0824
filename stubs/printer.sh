#!/usr/bin/env bash
# Stand-in for the printer (a device): starts CUPS with Debian's printer-driver-cups-pdf as the
# default printer "PDF". What is printed lands as a PDF in the printing user's ~/PDF.
set -eu
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 30); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.5; done
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
