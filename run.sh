#!/bin/bash
# Builds autotyper and starts it with the stand-ins it needs from stubs/ (README.md).
cd "$(dirname "$0")" || exit 1
. stubs/start.sh
dotnet build src/autotyper.vbproj -nologo -v q || exit 1
cd src/bin/Debug/net48 && MONO_IOMAP=all exec mono autotyper.exe
