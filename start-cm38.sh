#!/usr/bin/env bash
# Startet CM38 wie ein Benutzer: baut, installiert beide Programme nach /MelmeNia/bin (mit dem Link
# "C:\MelmeNia\bin\PrireRix.exe", über den CM38 nach einer Sprachumstellung PrireRix startet),
# startet den Drucker-Ersatz und, wenn eine Messwert-Datei genannt ist, den Logger-Ersatz an
# /dev/ttyUSB0, dann CM38 aus /MelmeNia/bin (ohne DISPLAY unter Xvfb).
# Aufruf: bash start-cm38.sh [MESSWERTE]   (Zeilen "jjjj-MM-tt HH:mm:ss;O2;Temp")
set -u
cd "$(dirname "$0")"
hier=$PWD
dotnet build CM38.slnx -v q -nologo >/dev/null || exit 1
bash stubs/logger.sh --bauen || exit 1
ziel=/MelmeNia/bin
mkdir -p $ziel
cp -r 001_CM38/src/bin/Debug/net48/. 002_PrireRix/src/bin/Debug/net48/. $ziel/
ln -sf PrireRix.exe "$ziel/C:\\MelmeNia\\bin\\PrireRix.exe"
bash stubs/drucker.sh >/dev/null 2>&1
if [ -n "${1:-}" ]; then
  bash stubs/logger.sh "$(readlink -f "$1")" &
  for _ in $(seq 50); do [ -e /dev/ttyUSB0 ] && break; sleep 0.1; done
fi
cd $ziel
export LD_PRELOAD="$hier/stubs/bin/ptyioctl.so"
if [ -n "${DISPLAY:-}" ]; then mono CM38.exe; else xvfb-run -a -s "-screen 0 1280x1024x24" mono CM38.exe; fi
