#!/usr/bin/env bash
# Builds the program, starts the stand-in server (stubs/CrmServer) on 127.0.0.1:8765, then opens
# the window SalesForceTest; under Xvfb where there is no display. The server stops with the window.
set -e
cd "$(dirname "$0")"
dotnet build stubs/CrmServer -v q -nologo
dotnet build src -v q -nologo
mono stubs/CrmServer/bin/Debug/net48/CrmServer.exe 8765 &
trap 'kill $!' EXIT
export MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then mono src/bin/Debug/net48/LANRATIX.exe; else xvfb-run -a mono src/bin/Debug/net48/LANRATIX.exe; fi
