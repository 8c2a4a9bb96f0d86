#!/usr/bin/env bash
# Starts ViRAGUI under Mono with the stand-ins of stubs/: the ViRA module on /dev/ttyUSB0
# (or the port given as $1), the flasher tools on PATH and the update server on 127.0.0.1.
set -e
cd "$(dirname "$0")"
port=${1:-/dev/ttyUSB0}
sh stubs/build.sh
dotnet build ViRAGUI/src -nologo -v q
dotnet build ViRASerializer/example -nologo -v q
out=ViRAGUI/src/bin/Debug/net48

# The update server's address (app.config) points at the stand-in on this machine.
sed -i '/name="UpdateServerURL"/{n;s#<value>.*</value>#<value>http://127.0.0.1:8765/</value>#}' $out/ViRAGUI.exe.config

# DOC ViRA reads its tips from Application.LocalUserAppDataPath; the library's example writes them.
docdir="${XDG_DATA_HOME:-$HOME/.local/share}/ViRAGUI/ViRAGUI/1.5.1"
ls "$docdir"/*.bin >/dev/null 2>&1 || mono ViRASerializer/example/bin/Debug/net48/ViRASerializerExample.exe "$docdir"

python3 stubs/vira_module.py "$port" &
module=$!
python3 -m http.server 8765 --bind 127.0.0.1 --directory stubs/update-server >/dev/null 2>&1 &
server=$!
trap 'kill $module $server 2>/dev/null' EXIT

export PATH="$PWD/stubs/bin:$PATH" LD_PRELOAD="$PWD/stubs/bin/libptyioctl.so" MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then mono $out/ViRAGUI.exe; else xvfb-run -a mono $out/ViRAGUI.exe; fi
