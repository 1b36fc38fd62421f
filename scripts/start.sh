#!/bin/bash
# The start command: installs what is missing, starts MariaDB and the stand-ins, builds and starts Lorletia
# (sign in with admin / admin). Without a display it runs under Xvfb.
set -e
cd "$(dirname "$0")/.."
scripts/setup.sh
scripts/stubs.sh
dotnet build src/Lorletia.vbproj -nologo -v q
cd src/bin/Debug/net48
# Under Xvfb a small window manager (evilwm) gives the windows focus and their Activated events, as a desktop does.
if [ -n "$DISPLAY" ]; then exec mono Lorletia.exe; else exec xvfb-run -a -s "-screen 0 1920x1080x24" bash -c "evilwm & exec mono Lorletia.exe"; fi
