#!/usr/bin/env bash
# Starts the program on this machine: builds it, starts the web stand-in (stubs/WebStandIn) as the proxy
# for every site the program reads, then runs the program under Mono (under Xvfb when there is no display).
set -e
cd "$(dirname "$0")"
dotnet build 001_GALTELIN0/src/GALTELIN0.vbproj -nologo -v q
stubs/WebStandIn/serve.sh /tmp/webstandin.env >/dev/null
. /tmp/webstandin.env
export MONO_IOMAP=all LANG=it_IT.UTF-8
stubs/Printer/serve.sh
exe=001_GALTELIN0/src/bin/Debug/net48/GALTELIN0.exe
if [ -n "${DISPLAY:-}" ]; then exec mono "$exe"; fi
exec xvfb-run -a -s "-screen 0 1600x1000x24" mono "$exe"
