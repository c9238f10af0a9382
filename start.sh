#!/usr/bin/env bash
# Starts Ramp9-Lite with Mono: builds if needed, sets APPDATA and MONO_IOMAP, and runs on $DISPLAY
# (an Xvfb display :5 is started when there is none).
set -e
cd "$(dirname "$0")"
bash setup.sh
if [ -z "$DISPLAY" ]; then
  Xvfb :5 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  export DISPLAY=:5
  sleep 1
fi
export MONO_BROWSER_ENGINE=webkit MONO_IOMAP=all APPDATA="${APPDATA:-$HOME/.ramp9lite-appdata}"
mkdir -p "$APPDATA"
exec mono src/bin/Debug/net48/Ramp9Lite.exe
