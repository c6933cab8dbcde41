#!/usr/bin/env bash
# Starts cqvalidate here: builds it and the kernel32 stand-in (stubs/kernel32.c), prepares MariaDB
# (stubs/db.sh), starts the validator stand-in (stubs/validator) and its FTP server, and Xvfb when
# there is no display; stops them when the program ends.
# Feed the validator a result line with: echo 'LINE' >> src/bin/Debug/net48/validator.in
set -e
cd "$(dirname "$0")/.."
root=$PWD
out=$root/src/bin/Debug/net48
dotnet build -nologo -v q src/cqvalidate.vbproj
dotnet build -nologo -v q stubs/validator/validator.vbproj
gcc -shared -fPIC -o "$out/libkernel32.so" stubs/kernel32.c
[ -f "$out/cqval.ini" ] || cp stubs/cqval.ini "$out/cqval.ini"
bash stubs/db.sh
trap 'pkill -P $$' EXIT

# the web interface's baseDirectory, C:\cqmas\webinterface: under MONO_IOMAP=all this folder
web="$out/C:/cqmas/webinterface"
mkdir -p "$web/img"
ln -sf "$root/src/webinterface/CQValidate.html" "$web/CQValidate.html"

# validator: its FTP server and the device stand-in, fed from validator.in
mkdir -p "$out/ftp/jobs/Job1"
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -w -d "$out/ftp" -u '<ftp-user>' -P '<ftp-password>' &
: > "$out/validator.in"
tail -n +1 -f "$out/validator.in" | mono stubs/validator/bin/Debug/net48/validator.exe \
  "$(sed -n 's/^ValidatorPort=//p' "$out/cqval.ini" | tr -d '\r')" "${MATCHSTRING:-0104012345}" &

if [ -z "$DISPLAY" ]; then
  Xvfb :99 -screen 0 1600x1200x24 &
  export DISPLAY=:99
fi
sleep 2
cd "$out"
MONO_IOMAP=all mono cqvalidate.exe
