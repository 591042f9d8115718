#!/usr/bin/env bash
# Starts the XSI stand-in on 127.0.0.1:8090 and the host example, which opens what the argument
# names: settings | config | config2 | contact [id] | migrate.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build stubs/Host/Communicator.vbproj -c Release -v q -nologo
dotnet build stubs/XsiServer/XsiServer.vbproj -c Release -v q -nologo
mono stubs/XsiServer/bin/Release/net48/XsiServer.exe 8090 </dev/null &
trap 'kill $!' EXIT
sleep 1
MONO_IOMAP=all mono stubs/Host/bin/Release/net48/Communicator.exe "$@"
