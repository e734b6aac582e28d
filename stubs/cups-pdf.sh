#!/usr/bin/env bash
# The printer stand-in: Debian's CUPS with its PDF printer (packages cups, printer-driver-cups-pdf).
# Starts cupsd unless it runs, adds the cups-pdf queue "PDF" unless there is one, and makes it the
# default printer. Each print becomes a PDF in the folder of /etc/cups/cups-pdf.conf's "Out"
# (~/PDF of the printing user; /var/spool/cups-pdf/ANONYMOUS for anonymous jobs).
set -eu
pgrep -x cupsd > /dev/null || cupsd
for i in $(seq 30); do lpstat -r > /dev/null 2>&1 && break; sleep 1; done
lpstat -p PDF > /dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2> /dev/null
lpadmin -d PDF
