#!/bin/bash
# Stand-in printer for File > Print (Main.SavePrintAndOptions.vb; Mono prints through CUPS): Debian's cupsd with the
# cups-pdf queue "PDF" as the default printer, writing each job as a PDF to /var/lib/pdf-printer.
# Run as root; does nothing that is already done.
set -e
OUT=/var/lib/pdf-printer
mkdir -p $OUT
grep -q "^Out $OUT\$" /etc/cups/cups-pdf.conf || sed -i "s|^Out .*|Out $OUT|" /etc/cups/cups-pdf.conf
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
  cupsd
  for i in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.2; done
fi
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
[ "$(lpstat -d)" = "system default destination: PDF" ] || lpadmin -d PDF
