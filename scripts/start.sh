#!/bin/bash
# Builds and starts the program under Mono, after starting the database, the printer and Xvfb.
set -e
cd "$(dirname "$0")/.."
. scripts/services.sh
dotnet build src/takuhaif.vbproj -nologo -v q
cd src/bin/Debug/net48
exec mono takuhaif.exe
