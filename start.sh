#!/bin/bash
# Starts a program from the run folder: the main window, or the file maker when given
# Rireki_Keeper_13_datmake.exe. Japanese locale, stand-ins first on PATH, on $DISPLAY or a new Xvfb.
cd "$(dirname "$0")/run" || exit 1
export LANG=ja_JP.UTF-8 PATH="$(cd ../stubs && pwd):$PATH"
if [ -n "${DISPLAY:-}" ]; then
    exec mono "${1:-Rirekikeeper.exe}"
fi
exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "${1:-Rirekikeeper.exe}"
