#!/usr/bin/env bash
# Printing: CUPS with a PDF printer (printer-driver-cups-pdf) as the default printer. Mono's
# System.Drawing.Printing lists and prints only through CUPS; without an installed printer it
# refuses even a print preview. The PDFs land in ~/PDF of the printing user (root: /root/PDF).
# Also poppler-utils, whose pdftotext reads the printed PDF back. Idempotent, run as root.
set -euo pipefail
export DEBIAN_FRONTEND=noninteractive

pakete="cups cups-client cups-bsd printer-driver-cups-pdf poppler-utils"
fehlt=""
for p in $pakete; do dpkg -s "$p" >/dev/null 2>&1 || fehlt="$fehlt $p"; done
if [ -n "$fehlt" ]; then
    apt-get update -q
    apt-get install -y -q --no-install-recommends $fehlt
fi

# cupsd without systemd: start it in the background unless it already runs.
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
    mkdir -p /run/cups
    /usr/sbin/cupsd
    for i in $(seq 1 30); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 1; done
fi

# The PDF printer, and make it the default.
if ! lpstat -p PDF >/dev/null 2>&1; then
    ppd=$(ls /usr/share/ppd/cups-pdf/*.ppd 2>/dev/null | head -1)
    lpadmin -p PDF -v cups-pdf:/ -E -P "$ppd"
fi
cupsenable PDF 2>/dev/null || true
cupsaccept PDF 2>/dev/null || true
lpadmin -d PDF
exit 0
