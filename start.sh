#!/usr/bin/env bash
# Builds TokoProHelper and starts it under Mono in a POS install's folder (default ./pos), with the
# stand-ins from stubs/ in place: cmd.exe on PATH, WScript.Shell and libkernel32.so beside the
# exe, and the file server, serving the installer stand-in under both names, as WebClient's proxy
# (its certificate from stubs/FileServer/sertifikat.sh).
set -e
here=$(cd "$(dirname "$0")" && pwd)
app=$(realpath -m "${1:-$here/pos}")
port=${FILESERVER_PORT:-8718}
files=$(mktemp -d)
for p in src stubs/WScriptShell; do dotnet build "$here/$p" -o "$app" -nologo -v q; done
for p in Installer FileServer; do dotnet build "$here/stubs/$p" -o "$here/stubs/bin" -nologo -v q; done
bash "$here/stubs/FileServer/sertifikat.sh" "$here/stubs/bin"
gcc -shared -fPIC -o "$app/libkernel32.so" "$here/stubs/kernel32.c"
cp "$here/stubs/bin/Installer.exe" "$files/mysql-connector-net-6.4.3.msi"
cp "$here/stubs/bin/Installer.exe" "$files/SETUP TokoProRepair.exe"
mono "$here/stubs/bin/FileServer.exe" "$files" "$port" &
trap 'kill $!' EXIT
cd "$app"
PATH="$here/stubs:$PATH" MONO_IOMAP=all http_proxy="http://127.0.0.1:$port" mono TokoProHelper.exe
