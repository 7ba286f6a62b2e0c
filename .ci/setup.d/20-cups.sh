#!/usr/bin/env bash
# Drucken: CUPS mit dem PDF-Drucker "PDF" als Standarddrucker (Wachbuch-Auswertung, Sondereinsatz).
# Idempotent, als root.
set -euo pipefail
export DEBIAN_FRONTEND=noninteractive

fehlt=""
for p in cups cups-client printer-driver-cups-pdf; do dpkg -s "$p" >/dev/null 2>&1 || fehlt="$fehlt $p"; done
if [ -n "$fehlt" ]; then
    apt-get update -q
    apt-get install -y -q --no-install-recommends $fehlt
fi

if ! lpstat -r 2>/dev/null | grep -q "is running\|läuft"; then
    mkdir -p /run/cups
    /usr/sbin/cupsd
    for i in $(seq 1 30); do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
fi

if ! lpstat -p PDF >/dev/null 2>&1; then
    ppd=$(ls /usr/share/ppd/cups-pdf/*.ppd 2>/dev/null | head -1)
    lpadmin -p PDF -v cups-pdf:/ -E ${ppd:+-P "$ppd"}
fi
lpadmin -d PDF
exit 0
