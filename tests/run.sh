#!/usr/bin/env bash
# Builds everything and runs all tests under Xvfb: the gun stand-in is started on a pty first
# (stubs/with-gun.sh), the pty shim is preloaded, and the program's user data go to a fresh folder.
set -euo pipefail
cd "$(dirname "$0")/.."
export GUN_DIR=${GUN_DIR:-/tmp/telterex-gun-tests}
bash stubs/with-gun.sh --no-app >/dev/null
export GUN_PORT=$GUN_DIR/port
trap 'bash stubs/with-gun.sh --stop' EXIT
home=$(mktemp -d)
export XDG_DATA_HOME=$home/data XDG_CONFIG_HOME=$home/config MONO_IOMAP=all
# Printer: cupsd with a CUPS-PDF queue as the default; PRINT_PDF_DIR is where its PDFs land (cups-pdf.conf Out).
[ "$(lpstat -r)" = "scheduler is running" ] || { cupsd; sleep 2; }
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
out=$(sed -n 's/^Out  *//p' /etc/cups/cups-pdf.conf)
export PRINT_PDF_DIR=$(USER=$(id -un) HOME=$(getent passwd "$(id -un)" | cut -d: -f6) eval echo "${out:-/var/spool/cups-pdf/\$USER}")
export LD_PRELOAD=$GUN_DIR/libptyshim.so
xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests/TelteRex.Tests.vbproj "$@"
