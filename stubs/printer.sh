#!/bin/sh
# Stand-in for a printer (J10): Debian's CUPS with its cups-pdf back end. It starts cupsd and adds
# a printer named PDF, which writes each print job as a PDF file under ~/PDF.
# Needs Debian's cups and printer-driver-cups-pdf; run as root.
set -e
pgrep -x cupsd >/dev/null || cupsd
for i in 1 2 3 4 5 6 7 8 9 10; do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
