#!/usr/bin/env bash
# Installs what the program needs here (Debian packages), builds it and starts the web stand-in
# server (stubs/WebStandIn) the PDF printer (stubs/Printer) and the mail server (stubs/SMTP). Used by test.sh and start.sh.
set -e
cd "$(dirname "$0")"
need=""
for p in mono-complete xvfb xauth xdg-utils xdotool; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need
fi
dotnet build -nologo -v q "${1:-src/Ramp9Lite.vbproj}"
bash stubs/WebStandIn/setup.sh
bash stubs/Printer/setup.sh
bash stubs/SMTP/setup.sh
