#!/usr/bin/env bash
# Installs the Debian packages that DigiStore's build, tests and start need, where missing.
set -uo pipefail
need=""
for p in mono-complete xvfb xauth libgdiplus gcc libc6-dev postgresql libsqlite3-0 cups printer-driver-cups-pdf; do
    dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
    export DEBIAN_FRONTEND=noninteractive
    apt-get update -q >/dev/null && apt-get install -y -q $need >/dev/null
fi
