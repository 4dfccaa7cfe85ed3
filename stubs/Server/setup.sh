#!/bin/sh
# Points the server host names the code names at this machine and sets up the certificate for
# https on port 443 (Mono's HttpListener), trusted by Mono's WebClient. Needs root for /etc/hosts.
grep -q "dienst.example" /etc/hosts || echo "127.0.0.1 server.example updates.example dienst.example" >> /etc/hosts
d="$HOME/.config/.mono/httplistener"
if [ ! -f "$d/443.cer" ]; then
  mkdir -p "$d" && t=$(mktemp -d)
  openssl req -x509 -newkey rsa:2048 -nodes -keyout "$t/key.pem" -out "$t/cert.pem" -days 3650 -subj "/CN=dienst.example" -addext "subjectAltName=DNS:dienst.example" 2>/dev/null
  openssl x509 -in "$t/cert.pem" -outform DER -out "$d/443.cer"
  openssl rsa -in "$t/key.pem" -outform PVK -pvk-none -out "$d/443.pvk" 2>/dev/null
  cert-sync --user "$t/cert.pem" >/dev/null
fi
