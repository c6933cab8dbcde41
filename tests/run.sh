#!/usr/bin/env bash
# Builds cqvalidate and its tests and runs them under Mono, with the kernel32 stand-in beside
# them, MariaDB prepared by stubs/db.sh, and Xvfb when there is no display.
set -e
cd "$(dirname "$0")/.."
dotnet build -nologo -v q tests/cqvalidate.Tests.vbproj
out=tests/bin/Debug/net48
gcc -shared -fPIC -o "$out/libkernel32.so" stubs/kernel32.c
bash stubs/db.sh
if [ -z "$DISPLAY" ]; then
  Xvfb :98 -screen 0 1600x1200x24 &
  trap 'kill $! 2>/dev/null || true' EXIT
  export DISPLAY=:98
  while [ ! -e /tmp/.X11-unix/X98 ]; do sleep 0.2; done
fi
cd "$out"
MONO_IOMAP=all mono "$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/nunit.consolerunner/*/tools | tail -1)/nunit3-console.exe" \
  cqvalidate.Tests.dll --inprocess --noresult
