#!/usr/bin/env bash
# Builds AutoViewer and starts it with the stand-ins: the network proxy (stubs/Network) and the
# Inventor stand-in (stubs/Inventor) opened on the drawing given as the argument, or the sample.
set -e
here=$(cd "$(dirname "$0")" && pwd)
drawing=$(realpath "${1:-$here/stubs/Inventor/Sample.idw}")
cd "$here"
dotnet build -nologo -v q
mono stubs/Network/bin/Debug/net48/Network.exe 3128 &
trap "kill $!" EXIT
mkdir -p work && cd work
http_proxy=http://127.0.0.1:3128 INVENTOR_DRAWING="$drawing" mono ../src/bin/Debug/net48/AutoViewer.exe
