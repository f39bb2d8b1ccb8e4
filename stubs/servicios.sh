#!/usr/bin/env bash
# Starts the program's server stand-ins on 127.0.0.1 (addresses as in My.Settings):
#   Azurite blob store :10000 (cloud files), sign-in stand-in :5080, mail sink :2525.
# Usage: bash stubs/servicios.sh start|stop   (data and pids under ${SERVICIOS_DIR:-/tmp/draratro-servicios})
set -e
here="$(cd "$(dirname "$0")" && pwd)"
dir="${SERVICIOS_DIR:-/tmp/draratro-servicios}"
mkdir -p "$dir"
if [ "$1" = stop ]; then
  for p in "$dir"/*.pid; do [ -f "$p" ] && { kill "$(cat "$p")" 2>/dev/null || true; rm -f "$p"; }; done
  exit 0
fi
[ -x "$here/node_modules/.bin/azurite-blob" ] || (cd "$here" && npm install --no-audit --no-fund --silent)
"$here/node_modules/.bin/azurite-blob" --blobHost 127.0.0.1 --blobPort 10000 --location "$dir/azurite" --skipApiVersionCheck --silent > "$dir/azurite.log" 2>&1 & echo $! > "$dir/azurite.pid"
node "$here/SignIn/server.js" 5080 "$dir/cuentas.json" > "$dir/signin.log" 2>&1 & echo $! > "$dir/signin.pid"
node "$here/MailSink/server.js" 2525 "$dir/correo" > "$dir/mail.log" 2>&1 & echo $! > "$dir/mail.pid"
for port in 10000 5080 2525; do
  for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/$port) 2>/dev/null && break; sleep 0.2; done
done
echo "servicios en 127.0.0.1: nube :10000, usuarios :5080, correo :2525 ($dir)"
