#!/usr/bin/env bash
# Stand-in for a real printer: CUPS with cups-pdf from Debian's packages as the default printer
# "PDF", so that the print jobs of both parts run under Mono and land as PDFs in $HOME/PDF.
# Idempotent; needs root. Usage: bash stubs/pdf-printer.sh
set -eu
if ! command -v cupsd >/dev/null || [ ! -e /usr/lib/cups/backend/cups-pdf ]; then
  apt-get update -qq >/dev/null
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq cups printer-driver-cups-pdf >/dev/null
fi
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
  /usr/sbin/cupsd
  for _ in $(seq 1 20); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.5; done
fi
if ! lpstat -p PDF >/dev/null 2>&1; then
  lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
fi
lpadmin -d PDF
mkdir -p "$HOME/PDF"
echo "PDF printer ready: default destination PDF, output in $HOME/PDF"
