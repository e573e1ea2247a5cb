#!/bin/sh
# Stand-in for a printer: CUPS with its PDF printer, from Debian's packages. Mono prints and
# previews through CUPS, and with no printer the print preview shows no page. This installs
# cups and printer-driver-cups-pdf where absent, starts cupsd where it isn't running, adds the
# queue PDF and makes it the default. The printed PDFs land in ~/PDF (cups-pdf's setting).
set -e
if ! command -v cupsd >/dev/null || [ ! -e /usr/lib/cups/backend/cups-pdf ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq cups printer-driver-cups-pdf >/dev/null
fi
pgrep -x cupsd >/dev/null || cupsd
for i in 1 2 3 4 5 6 7 8 9 10; do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
