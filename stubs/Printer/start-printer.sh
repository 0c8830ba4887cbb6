#!/bin/sh
# Printer stand-in: the printers the print paths need are devices this machine lacks. Starts the CUPS
# print server (Debian cups) if it is not running and makes a PDF queue (Debian printer-driver-cups-pdf)
# named PDF the default printer; Mono's System.Drawing.Printing finds it through libcups.
# Each job lands as a PDF in ${HOME}/PDF of the user who printed it (/root/PDF for root; see
# /etc/cups/cups-pdf.conf). Exits when the queue takes jobs.
set -e
if ! lpstat -r 2>/dev/null | grep -qx "scheduler is running"; then
    cupsd
    i=0
    until lpstat -r 2>/dev/null | grep -qx "scheduler is running"; do
        i=$((i + 1))
        if [ $i -gt 30 ]; then echo "cupsd did not start; see /var/log/cups/error_log" >&2; exit 1; fi
        sleep 1
    done
fi
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
echo "Printer PDF ready (default); its PDFs go to \${HOME}/PDF"
