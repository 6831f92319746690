#!/bin/sh
# Stand-in for a printer (a device, not rebuilt): starts CUPS and, when no printer exists,
# adds the queue "PDF" of Debian's printer-driver-cups-pdf as the default. Printed pages land
# as PDF files in ~/PDF. Needs the Debian packages cups and printer-driver-cups-pdf.
pgrep -x cupsd >/dev/null || cupsd || exit 1
for i in 1 2 3 4 5 6 7 8 9 10; do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
if ! lpstat -p 2>/dev/null | grep -q '^printer'; then
    lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd || exit 1
fi
lpstat -d 2>/dev/null | grep -q 'destination:' || lpadmin -d PDF
