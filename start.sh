#!/usr/bin/env bash
# Starts MediaSync against the stand-ins: the media host (stubs/ftp_server.py) serving FOLDER,
# which holds public_html/Music/..., and the file manager (stubs/explorer.exe) on PATH.
# Usage: bash start.sh FOLDER    (needs an X display; under Xvfb, set DISPLAY first)
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/MediaSync.vbproj -nologo -v q
sed -i 's|ftp://[^/]*/public_html/|ftp://127.0.0.1:2121/public_html/|' src/bin/Debug/net48/MediaSync.exe.config
/usr/bin/python3 stubs/ftp_server.py "$1" 2121 8021 &
trap 'kill $!' EXIT
PATH=$PWD/stubs:$PATH http_proxy=http://127.0.0.1:8021 MONO_IOMAP=all mono src/bin/Debug/net48/MediaSync.exe
