#!/bin/bash
# Stand-in setup for the vendor's and data providers' web servers (run as root; safe to re-run).
# Maps every host under data/ to 127.0.0.1, makes a local CA (trusted system-wide and by Mono)
# and a server certificate for those hosts, builds WebStandIn and starts it if it is not running.
# Of the hosts, the program asks over https: members.vendor.example (sign-in), coinmarketcap.com,
# api.binance.com; the rest over http. The certificate names every host, so any may use https.
# Keys, certificates (certs/), pid and log (run/) stay out of git.   Stop: setup.sh stop
set -e
cd "$(dirname "$0")"
D=$PWD
PID=$D/run/WebStandIn.pid
EXE=$D/bin/Debug/net48/WebStandIn.exe
mkdir -p certs run

running() { [ -f "$PID" ] && grep -q WebStandIn.exe "/proc/$(cat "$PID")/cmdline" 2>/dev/null; }
stop() { if running; then kill "$(cat "$PID")"; sleep 1; fi; rm -f "$PID"; }
if [ "$1" = stop ]; then stop; exit 0; fi

HOSTS=$(cd data && ls -d */ | tr -d / | sort)
for h in $HOSTS; do
  grep -qE "^127\.0\.0\.1[[:space:]]+(.*[[:space:]])?$h([[:space:]]|$)" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts
done

dpkg -s ca-certificates-mono >/dev/null 2>&1 || { apt-get update -q && apt-get install -y -q ca-certificates-mono; }
if [ ! -f certs/ca.crt ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -sha256 -days 3650 -subj "/CN=WebStandIn Local CA $(date +%s)" \
    -keyout certs/ca.key -out certs/ca.crt 2>/dev/null
  rm -f certs/hosts.txt
fi
if ! cmp -s certs/ca.crt /usr/local/share/ca-certificates/webstandin-ca.crt; then
  cp certs/ca.crt /usr/local/share/ca-certificates/webstandin-ca.crt
  update-ca-certificates >/dev/null 2>&1
fi
if [ "$(cat certs/hosts.txt 2>/dev/null)" != "$HOSTS" ]; then
  SAN=$(for h in $HOSTS; do printf 'DNS:%s,' "$h"; done)
  printf 'subjectAltName=%s\nextendedKeyUsage=serverAuth\nbasicConstraints=CA:FALSE\n' "${SAN%,}" > certs/ext.cnf
  openssl req -newkey rsa:2048 -nodes -subj "/CN=WebStandIn" -keyout certs/server.key -out certs/server.csr 2>/dev/null
  openssl x509 -req -sha256 -days 825 -in certs/server.csr -CA certs/ca.crt -CAkey certs/ca.key -CAcreateserial \
    -extfile certs/ext.cnf -out certs/server.crt 2>/dev/null
  openssl pkcs12 -export -passout pass: -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 \
    -inkey certs/server.key -in certs/server.crt -out certs/server.pfx
  echo "$HOSTS" > certs/hosts.txt
  stop
fi

if [ ! -f "$EXE" ] || [ -n "$(find . -maxdepth 1 -name '*.vb*' -newer "$EXE")" ]; then
  dotnet build -nologo -v q
  touch "$EXE"
  stop
fi

if ! running; then
  setsid mono "$EXE" "$D/data" "$D/certs/server.pfx" > run/WebStandIn.log 2>&1 < /dev/null &
  echo $! > "$PID"
  for i in $(seq 50); do grep -q serving run/WebStandIn.log && break; sleep 0.2; done
  running || { echo "WebStandIn did not start; see $D/run/WebStandIn.log"; exit 1; }
fi
