#!/usr/bin/env bash
# Points the hosts of the portal and update server URLs that the sources name at this machine,
# where the stand-in server (Portal.vb) answers them. Needs root for /etc/hosts.
# The keyed portal requests and the updater's download go over HTTPS: this also makes a
# certificate for these hosts, which this machine trusts (update-ca-certificates, synced into
# Mono's store) and which the stand-in's HttpListener serves on port 443 (httpcfg).
cd "$(dirname "$0")/../.."
hosts=$(grep -ohE 'https?://[^/"]+/(geocoder/version\.asp|rti/|gprs/)' garnonex/*.vb garnonex_updater_csharp05/*.cs |
  sed -E 's#https?://([^/]+)/.*#\1#' | sort -u)
for host in $hosts; do
  grep -qE "^127\.0\.0\.1[[:space:]]+$host\$" /etc/hosts || echo "127.0.0.1 $host" >> /etc/hosts
done
trusted=/usr/local/share/ca-certificates/portal-stand-in.crt
if [ ! -f "$trusted" ]; then
  keys=$(mktemp -d)
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=portal stand-in" -keyout "$keys/key.pem" \
    -out "$keys/cert.pem" -addext "subjectAltName=$(printf 'DNS:%s,' $hosts | sed 's/,$//')"
  openssl rsa -in "$keys/key.pem" -outform PVK -pvk-none -out "$keys/key.pvk"
  openssl x509 -in "$keys/cert.pem" -outform DER -out "$keys/cert.cer"
  httpcfg -del -port 443 >/dev/null 2>&1 || true
  httpcfg -add -port 443 -cert "$keys/cert.cer" -pvk "$keys/key.pvk"
  cp "$keys/cert.pem" "$trusted"
  update-ca-certificates
  rm -r "$keys"
fi
