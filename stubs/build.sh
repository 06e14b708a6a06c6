#!/bin/sh
# Builds the stand-ins for brineTro's outside hosts and puts them into brineTro's output folder
# (the folder given, e.g. 001_brineTro/src/bin/Debug/net48): libkernel32stub.so, Hosts.dll with
# owdirectory.txt, BDEDataCopyRequest.exe with ERPData/, Notepad.exe, RunServer.bat and OAComponents/.
set -e
out=$(cd "$1" && pwd)
here=$(cd "$(dirname "$0")" && pwd)
gcc -shared -fPIC -O2 -o "$out/libkernel32stub.so" "$here/kernel32/kernel32stub.c" -lpthread
for project in Hosts/Hosts.vbproj BDEDataCopyRequest/BDEDataCopyRequest.vbproj Notepad/Notepad.vbproj; do
    dotnet build "$here/$project" -nologo -v q -o "$out"
done
chmod +x "$out/Notepad.exe"
cp -r "$here/scripts/." "$out/"
