#!/usr/bin/env bash
# Printer stand-in: a CUPS server with a PDF printer (Debian's cups-pdf) takes SynSeis's print
# jobs, so that printing runs on a machine without a printer. Each printed document lands as a
# PDF file in $HOME/PDF. Installs CUPS and cups-pdf where they are missing (needs root), starts
# CUPS and makes the PDF printer the default one.
set -e
if ! command -v cupsd >/dev/null || [ ! -e /usr/lib/cups/backend/cups-pdf ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq cups printer-driver-cups-pdf >/dev/null
fi
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 30); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 1; done
lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_noopt.ppd
lpadmin -d PDF
