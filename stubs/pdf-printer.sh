#!/bin/bash
# The printer stand-in: a CUPS queue "PDF" on cups-pdf:/ that prints to PDF files, made the
# default printer so that Print has a printer to set up and preview for.
# Needs the Debian packages cups and printer-driver-cups-pdf. Run it once before the program.
set -e
pgrep -x cupsd >/dev/null || cupsd
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
