#!/usr/bin/env bash
# Stand-in for Windows' schtasks (Aufgabenplanung): FormTaskScheduler runs "schtasks" by name.
# /usr/local/bin/schtasks starts the stub stubs/schtasks (built with the solution) under Mono;
# it records the planned task in $SCHTASKS_DIR or ~/.local/share/schtasks. Idempotent, run as root.
set -euo pipefail
repo="$(cd "$(dirname "$0")/../.." && pwd)"
cat > /usr/local/bin/schtasks <<SKRIPT
#!/bin/sh
exec mono "$repo/stubs/schtasks/bin/Debug/schtasks.exe" "\$@"
SKRIPT
chmod 755 /usr/local/bin/schtasks
