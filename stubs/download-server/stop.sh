#!/usr/bin/env bash
# Stops the download server stand-in that start.sh started, if it runs.
state=/var/lib/windows-build-download-server
if [ -f "$state/nginx.pid" ] && kill -0 "$(cat "$state/nginx.pid")" 2>/dev/null; then
  nginx -c "$state/nginx.conf" -s stop 2>/dev/null
  while [ -f "$state/nginx.pid" ]; do sleep 0.1; done
fi
