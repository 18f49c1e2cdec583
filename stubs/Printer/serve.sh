#!/usr/bin/env bash
# Stands in for a printer: a CUPS queue "PDF" (cups-pdf) made the default printer, so the program's
# reports print for real; each printed job lands as a PDF file in ~/PDF. Needs Debian's cups and
# printer-driver-cups-pdf.
set -e
pgrep -x cupsd >/dev/null || cupsd
for _ in $(seq 1 40); do lpstat -r >/dev/null 2>&1 && break; sleep 0.5; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF
