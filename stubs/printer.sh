#!/usr/bin/env bash
# Stand-in printer: no printer device is here, so this starts CUPS from Debian's packages (cups,
# printer-driver-cups-pdf) with a cups-pdf queue named PDF as the default printer. Print, Print
# preview and Page setup then run, and each printed job lands as a PDF in $HOME/PDF (as root).
set -euo pipefail
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
  /usr/sbin/cupsd
  for _ in $(seq 1 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.2; done
fi
if ! lpstat -p PDF >/dev/null 2>&1; then
  lpadmin -p PDF -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd -E
fi
lpadmin -d PDF
