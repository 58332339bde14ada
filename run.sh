#!/bin/bash
# Starts AutoUpdate on this machine: the Firebird server with the SGC database, the stand-in server
# for the download servers and the control web service on the folder given (served/ by default),
# and the program, which reaches that server as its HTTP proxy.
set -e
cd "$(dirname "$0")"
served=$(realpath -m "${1:-served}")
port=${STUB_PORT:-8099}
bash stubs/firebird/setup.sh
dotnet build src/AutoUpdate.vbproj -nologo -v q
dotnet build stubs/StubServer/StubServer.vbproj -nologo -v q
mkdir -p "$served"
mono stubs/StubServer/bin/Debug/net48/StubServer.exe "$served" "$port" &
trap "kill $!" EXIT
cd src/bin/Debug/net48
http_proxy=http://127.0.0.1:$port/ MONO_IOMAP=all mono AutoUpdate.exe
