#!/bin/sh
# Stand-in for a printer: Debian's CUPS with a queue PDF that prints into PDF files (cups-pdf puts
# them into the ~/PDF of the user who prints), made the default printer. It may run twice without harm.
pgrep -x cupsd >/dev/null || cupsd
until lpstat -r >/dev/null 2>&1; do sleep 0.2; done
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
