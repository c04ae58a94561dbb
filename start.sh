#!/bin/bash
# Starts WordMachine here: Mono, under Xvfb when there is no display, with the stand-ins from
# stubs/: xdg-open for the default browser (addresses go to $XDG_OPEN_LOG) and an update server
# on 127.0.0.1 that config.asc's update line is pointed at.
set -e
cd "$(dirname "$0")"
dotnet build 001_WordMachine/src/WordMachine.vbproj -nologo -v q
out=001_WordMachine/src/bin/Debug/net48
port=${UPDATE_PORT:-8765}
python3 -m http.server "$port" --bind 127.0.0.1 --directory stubs/update-server >/dev/null 2>&1 &
server=$!
trap 'kill $server' EXIT
sed -i "4s#.*#update:http://127.0.0.1:$port/version.txt#" "$out/config.asc"
export MONO_IOMAP=all MONO_REGISTRY_PATH="${MONO_REGISTRY_PATH:-$HOME/.wordmachine-registry}" XDG_OPEN_LOG="${XDG_OPEN_LOG:-/tmp/wordmachine-browser.log}" PATH="$PWD/stubs:$PATH"
if [ -n "$DISPLAY" ]; then mono "$out/WordMachine.exe"; else xvfb-run -a mono "$out/WordMachine.exe"; fi
