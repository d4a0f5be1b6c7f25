#!/usr/bin/env bash
# Plain stand-in for a printer: starts CUPS and makes the cups-pdf queue the default printer, so
# that printing and print preview work on a machine with no printer. Printed pages land as PDF
# files in the printing user's ~/PDF (/root/PDF for root). Safe to run again. Needs Debian's cups
# and printer-driver-cups-pdf.
sed -i 's|^#\?Out .*|Out ${HOME}/PDF|' /etc/cups/cups-pdf.conf
pgrep -x cupsd >/dev/null || /usr/sbin/cupsd
for i in $(seq 1 40); do lpstat -r >/dev/null 2>&1 && break; sleep 0.25; done
lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
