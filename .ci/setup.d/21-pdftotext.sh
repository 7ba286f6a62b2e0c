#!/usr/bin/env bash
# pdftotext (poppler-utils): the Sondereinsatz test reads the protocol back from the PDF printer's
# output in ~/PDF. Idempotent, als root.
set -euo pipefail
export DEBIAN_FRONTEND=noninteractive
if ! dpkg -s poppler-utils >/dev/null 2>&1; then
    apt-get update -q
    apt-get install -y -q --no-install-recommends poppler-utils
fi
exit 0
