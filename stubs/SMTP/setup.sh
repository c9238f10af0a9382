#!/bin/bash
# Stand-in setup for the SMTP server that SendMessage sends e-mail alerts to (run as root; safe to re-run).
# Installs Debian's python3-aiosmtpd if missing and starts its server on 127.0.0.1 port 25 (the port
# SendMessage uses for any server but smtp.gmail.com), storing each message it receives as a file in
# the Maildir run/mail/new/. Give the program a mail server name that resolves here, e.g. localhost.
# Pid, log and mail (run/) stay out of git.   Stop: setup.sh stop
set -e
cd "$(dirname "$0")"
D=$PWD
PID=$D/run/SMTP.pid
mkdir -p run

running() { [ -f "$PID" ] && grep -q aiosmtpd "/proc/$(cat "$PID")/cmdline" 2>/dev/null; }
stop() { if running; then kill "$(cat "$PID")"; sleep 1; fi; rm -f "$PID"; }
if [ "$1" = stop ]; then stop; exit 0; fi

dpkg -s python3-aiosmtpd >/dev/null 2>&1 || { apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q python3-aiosmtpd; }

if ! running; then
  if (exec 3<>/dev/tcp/127.0.0.1/25) 2>/dev/null; then echo "Something else listens on 127.0.0.1:25; SMTP stand-in not started"; exit 1; fi
  setsid /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:25 -c aiosmtpd.handlers.Mailbox "$D/run/mail" \
    > run/SMTP.log 2>&1 < /dev/null &
  echo $! > "$PID"
  for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/25) 2>/dev/null && break; sleep 0.2; done
  running || { echo "SMTP stand-in did not start; see $D/run/SMTP.log"; exit 1; }
fi
