#!/usr/bin/env bash
# Stand-in for Microsoft's download server and the two hosts that the Downloader pings: Debian's
# nginx serving FOLDER over HTTPS on port 443 with a self-signed certificate that Mono trusts,
# the three host names mapped to 127.0.0.1 in /etc/hosts. Run as root: bash start.sh FOLDER
# FOLDER holds Win10_22H2_German_x64.iso and Win11_22H2_German_x64v1.iso; stop.sh ends the server.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
folder=$(cd "${1:?usage: start.sh FOLDER}" && pwd)
state=/var/lib/windows-build-download-server
names="software.download.prss.microsoft.com www.microsoft.com go.microsoft.com"
ca=/usr/local/share/ca-certificates/windows-build-download-server.crt
mkdir -p "$state"
if [ ! -f "$state/server.key" ] || ! cmp -s "$state/server.crt" "$ca"; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=Windows Build download server" \
    -addext "subjectAltName=$(printf 'DNS:%s,' $names | sed 's/,$//')" \
    -keyout "$state/server.key" -out "$state/server.crt" 2>/dev/null
  cp "$state/server.crt" "$ca"
  update-ca-certificates >/dev/null 2>&1
fi
grep -q "# windows-build download server" /etc/hosts || echo "127.0.0.1 $names # windows-build download server" >> /etc/hosts
sed "s#@STATE@#$state#g; s#@FOLDER@#$folder#g" "$here/nginx.conf" > "$state/nginx.conf"
bash "$here/stop.sh"
nginx -c "$state/nginx.conf"
echo "download server stand-in: serving $folder on https://software.download.prss.microsoft.com"
