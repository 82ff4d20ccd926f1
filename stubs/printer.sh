#!/bin/sh
# Printer stand-in. This machine has no printer, so this script starts CUPS (cupsd) and adds
# a default PDF queue named PDF through cups-pdf: a print job then lands as a PDF file in
# ~/PDF of the user who printed. Run it once (as root) before starting the program or tests.
set -e
pgrep -x cupsd >/dev/null || cupsd
for i in 1 2 3 4 5 6 7 8 9 10; do
    lpstat -r 2>/dev/null | grep -q "is running" && break
    sleep 1
done
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
