#!/bin/bash
# Installs from Debian what the build, the programs and the tests need.
set -euo pipefail
packages="mono-complete xvfb krb5-kdc krb5-admin-server krb5-user nginx mono-fastcgi-server4 sqlite3"
missing=""
for p in $packages; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
