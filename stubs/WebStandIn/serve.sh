#!/usr/bin/env bash
# Starts the web stand-in (the vendor data server and the public sites the program reads, answered
# locally from data/; nothing reaches the internet) as a local proxy, once.
# Usage: serve.sh [ENV_FILE]   (port: $WEB_PORT, default 8877; state folder: $WEB_STATE, default /tmp/webstandin)
# Builds the server if needed, starts it in the background unless it already listens (restarts one it
# started if data/ or the sources changed since), waits for it,
# makes Mono trust its CA (cert-sync --user), then writes the proxy settings to ENV_FILE
# (default /tmp/webstandin.env) and prints them:  . /tmp/webstandin.env
set -e
here="$(cd "$(dirname "$0")" && pwd)"
port="${WEB_PORT:-8877}"
state="${WEB_STATE:-/tmp/webstandin}"
envfile="${1:-/tmp/webstandin.env}"
dll="$state/art/bin/WebStandIn/release/WebStandIn.dll"
mkdir -p "$state"

listening() { (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; }
pidfile="$state/server-$port.pid"

# A server started here before data/ or the sources changed is stopped and started again.
if listening && [ -f "$pidfile" ] && [ -n "$(find "$here" "$here/data" -maxdepth 1 -type f -newer "$pidfile")" ]; then
  kill "$(cat "$pidfile")" 2>/dev/null || true
  for _ in $(seq 1 20); do listening || break; sleep 0.5; done
fi

if ! listening; then
  if [ ! -f "$dll" ] || [ -n "$(find "$here" -maxdepth 1 \( -name '*.cs' -o -name '*.csproj' \) -newer "$dll")" ]; then
    dotnet build "$here/WebStandIn.csproj" -c Release --artifacts-path "$state/art" -nologo -v q >"$state/build.log" 2>&1 \
      || { cat "$state/build.log" >&2; exit 1; }
  fi
  setsid nohup dotnet "$dll" "$port" "$here/data" "$state" >"$state/server-$port.log" 2>&1 < /dev/null &
  echo $! >"$pidfile"
  for _ in $(seq 1 120); do listening && break; sleep 0.5; done
  listening || { echo "web stand-in did not start, see $state/server-$port.log" >&2; exit 1; }
fi

cert-sync --user "$state/ca.pem" >"$state/cert-sync.log" 2>&1

cat >"$envfile" <<EOF
export http_proxy=http://127.0.0.1:$port
export https_proxy=http://127.0.0.1:$port
export HTTP_PROXY=http://127.0.0.1:$port
export HTTPS_PROXY=http://127.0.0.1:$port
export no_proxy=
export NO_PROXY=
EOF
cat "$envfile"
