#!/bin/bash
# Starts the program as its users do, against the private MariaDB in run/.
source "$(dirname "$0")/lib.sh"
PORT=${DALRAVEL_DB_PORT:-3390}
install_packages $([ -z "$DISPLAY" ] && echo xvfb openbox)
start_db "$ROOT/run" "$PORT"
write_config "$ROOT/run" "$PORT"
build src/DALRAVEL.vbproj
cd "$ROOT/run"
if [ -z "$DISPLAY" ]; then
    export DISPLAY=:${DALRAVEL_XVFB_DISPLAY:-77}
    Xvfb "$DISPLAY" -screen 0 1600x1000x24 >/dev/null 2>&1 &
    sleep 1
    openbox >/dev/null 2>&1 &
fi
exec mono "$ROOT/src/bin/Release/net48/DALRAVEL.exe"
