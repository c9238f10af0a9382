#!/bin/bash
# Stand-in setup for the printer of Print Chart (run as root; safe to re-run): Debian's cups with
# cups-pdf, its queue PDF made the default, so each print job becomes a PDF file in the folder
# /var/spool/cups-pdf/out. cupsd is started directly (no systemd) when it is not running.
set -e
OUT=/var/spool/cups-pdf/out
need=""
for p in cups printer-driver-cups-pdf; do dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"; done
if [ -n "$need" ]; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need
fi
sed -i "s#^\#* *Out .*#Out $OUT#" /etc/cups/cups-pdf.conf
mkdir -p $OUT
lpstat -r 2>/dev/null | grep -q "is running" || { cupsd; sleep 1; }
lpstat -v PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
