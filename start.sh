#!/bin/sh
# Builds the program and the stand-ins from stubs/ into .run/bin and starts the program under
# Mono with them in place: the stand-in mxminer.exe beside the program (Mono finds it in the
# working folder), the stand-in pool and explorer web server as the HTTP proxy, and Mono's file
# registry in .run/registry in place of the Windows registry. Without a display it runs under
# Xvfb. WEB_PORT sets the web server's port (8080 by default).
set -e
cd "$(dirname "$0")"
root=$PWD
out=$root/.run/bin
port=${WEB_PORT:-8080}
for project in src/MxMinerGUI.vbproj stubs/mxminer/mxminer.vbproj stubs/webserver/webserver.vbproj; do
    dotnet build "$project" -o "$out" -nologo -v q
done
chmod +x "$out/mxminer.exe"
mkdir -p "$root/.run/registry/LocalMachine/software/microsoft/windows/currentversion/run"
export MONO_REGISTRY_PATH="$root/.run/registry"
export http_proxy="http://127.0.0.1:$port/"
cd "$out"
mono webserver.exe "$port" > "$root/.run/webserver.log" 2>&1 &
server=$!
trap 'kill $server' EXIT
if [ -n "$DISPLAY" ]; then
    mono MxMinerGUI.exe
else
    xvfb-run -a -s "-screen 0 1024x768x24" mono MxMinerGUI.exe
fi
