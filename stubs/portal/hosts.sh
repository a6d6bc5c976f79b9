#!/usr/bin/env bash
# Points the hosts of the portal and update server URLs that the sources name at this machine,
# where the stand-in server (Portal.vb) answers them. Needs root for /etc/hosts.
cd "$(dirname "$0")/../.."
grep -ohE 'http://[^/"]+/(geocoder/version\.asp|rti/|gprs/)' 001_garnonex/src/*.vb 002_garnonexupdatercsharp05/src/*.cs |
  sed -E 's#http://([^/]+)/.*#\1#' | sort -u | while read -r host; do
    grep -qE "^127\.0\.0\.1[[:space:]]+$host\$" /etc/hosts || echo "127.0.0.1 $host" >> /etc/hosts
  done
