#!/usr/bin/env bash
# The printer's stand-in: starts CUPS (Debian's cups) and makes the cups-pdf queue "PDF" the
# default printer; what is printed lands as a PDF file in cups-pdf's folder (~/PDF of the user).
set -e
pgrep -x cupsd >/dev/null || /usr/sbin/cupsd
for i in $(seq 20); do lpstat -r >/dev/null 2>&1 && break; sleep 0.5; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF
