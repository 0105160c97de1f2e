#!/bin/bash
# Starts the radar-gun stand-in (stubs/GunStandIn) on a pseudo-terminal, then TelteRex with it.
#   bash stubs/with-gun.sh [traces...]           gun, then the program (under xvfb-run if no DISPLAY);
#                                                the gun stops when the program exits
#   bash stubs/with-gun.sh --no-app [traces...]  only start the gun and leave it running (tests)
#   bash stubs/with-gun.sh --stop                stop a gun started earlier
# traces: trace files or folders of *.txt, one stored trial each (default: stubs/GunStandIn/trace1.txt
# three times). The port (a link to the pty) is printed as GUN_PORT=..., exported when this script is
# sourced, and written to $GUN_DIR/portname. Pull the trigger: touch $GUN_DIR/trigger (the gun
# streams its live trace, then removes the file). GUN_DIR defaults to /tmp/telterex-gun.
# Starting the program sets its port: SelectedInputPort of the user-default setup
# (${XDG_DATA_HOME:-~/.local/share}/TelteRex/UserDefault.cfg) becomes GUN_PORT, the rest is kept.
stubs=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
dir=${GUN_DIR:-/tmp/telterex-gun}
app=1
case "$1" in
    --stop) [ -f "$dir/pid" ] && kill "$(cat "$dir/pid")" 2>/dev/null; rm -f "$dir/pid"; return 0 2>/dev/null || exit 0 ;;
    --no-app) app=0; shift ;;
esac
mkdir -p "$dir"
gun=$stubs/GunStandIn/bin/Debug/net48/GunStandIn.exe
[ "$gun" -nt "$stubs/GunStandIn/GunStandIn.vb" ] && [ "$gun" -nt "$stubs/../src/ModuleMessaging.vb" ] || dotnet build "$stubs/GunStandIn" -nologo -v q >"$dir/build.log" 2>&1 || { cat "$dir/build.log"; return 1 2>/dev/null || exit 1; }
[ "$dir/libptyshim.so" -nt "$stubs/ptyshim.c" ] || gcc -shared -fPIC -o "$dir/libptyshim.so" "$stubs/ptyshim.c" -ldl || { return 1 2>/dev/null || exit 1; }
[ -f "$dir/pid" ] && kill "$(cat "$dir/pid")" 2>/dev/null
rm -f "$dir/port" "$dir/trigger"
[ $# -gt 0 ] || set -- "$stubs/GunStandIn/trace1.txt" "$stubs/GunStandIn/trace1.txt" "$stubs/GunStandIn/trace1.txt"
socat PTY,link="$dir/port",raw,echo=0 EXEC:"mono $gun --trigger $dir/trigger $*" >"$dir/gun.log" 2>&1 &
echo $! >"$dir/pid"
for i in $(seq 50); do [ -e "$dir/port" ] && break; sleep 0.1; done
[ -e "$dir/port" ] || { echo "gun did not start, see $dir/gun.log"; return 1 2>/dev/null || exit 1; }
echo "$dir/port" >"$dir/portname"
export GUN_PORT=$dir/port
echo "GUN_PORT=$GUN_PORT"
[ $app = 1 ] || { return 0 2>/dev/null || exit 0; }

cfg=${XDG_DATA_HOME:-$HOME/.local/share}/TelteRex/UserDefault.cfg
mkdir -p "${cfg%/*}"; [ -f "$cfg" ] || printf '<?xml version="1.0"?>\n<SetupConfig>\n</SetupConfig>\n' >"$cfg"
sed -i -e '/<SelectedInputPort/d' -e "s#</SetupConfig>#  <SelectedInputPort>$GUN_PORT</SelectedInputPort>\n&#" "$cfg"
exe=$stubs/../src/bin/Debug/net48/TelteRex.exe
[ -f "$exe" ] || dotnet build "$stubs/../src" -nologo -v q || exit 1
run=; [ -n "$DISPLAY" ] || run="xvfb-run -a"
LD_PRELOAD=$dir/libptyshim.so MONO_IOMAP=all $run mono "$exe"
kill "$(cat "$dir/pid")" 2>/dev/null; rm -f "$dir/pid"
