#!/bin/sh
# Stand-in for the printer: Debian's PDF printer (packages cups and printer-driver-cups-pdf). Starts
# cupsd where it isn't running and makes a cups-pdf queue, PDF, the default printer. Printed pages
# land as PDF files in ~/PDF.
set -e
running() { lpstat -r 2>/dev/null | grep -q "scheduler is running"; }
running || cupsd
until running; do sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
