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
export LD_PRELOAD=$GUN_DIR/libptyshim.so
xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests/TelteRex.Tests.vbproj "$@"
