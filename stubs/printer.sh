#!/bin/sh
# Printer stand-in. This machine has no printer, so this script starts CUPS (cupsd) and adds a
# default PDF queue named PDF through cups-pdf: a print job then lands as a PDF file in ~/PDF of
# the user who printed. Run it once (as root) before starting the program or the tests.
# The driver's custom page size is left out: Mono lists it first, as a paper of 0 x 0.
set -e
pgrep -x cupsd >/dev/null || cupsd
for i in 1 2 3 4 5 6 7 8 9 10; do
    lpstat -r 2>/dev/null | grep -q "is running" && break
    sleep 1
done
PPD=$(mktemp --suffix=.ppd)
sed -e '/ParamCustomPageSize/d' -e '/^\*VariablePaperSize/d' -e '/CustomPageSize/,/^\*End/d' \
    /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd >"$PPD"
lpadmin -p PDF -E -v cups-pdf:/ -P "$PPD" 2>/dev/null
lpadmin -d PDF
rm -f "$PPD"
