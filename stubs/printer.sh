#!/bin/sh
# Stand-in for a printer: Debian's CUPS with a queue PDF that prints into PDF files (cups-pdf puts
# them into the ~/PDF of the user who prints), made the default printer. It may run twice without harm.
running() { lpstat -r | grep -qx "scheduler is running"; }
running || cupsd
for wait in $(seq 100); do running && break; sleep 0.2; done
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
