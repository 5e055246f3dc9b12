#!/bin/bash
# Installs what is needed, builds, starts the stand-in data server, and runs the tests or the example.
#   bash run.sh test                          the tests, under Xvfb
#   bash run.sh example [settings-folder]     the example, on your X display
set -e
cd "$(dirname "$0")"
PACKAGES="mono-devel libmono-system-windows-forms4.0-cil libmono-sqlite4.0-cil libmono-system-web-services4.0-cil libsqlite3-0 xvfb xauth gcc"
if ! dpkg -s $PACKAGES >/dev/null 2>&1; then
  apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $PACKAGES
fi
for p in tests/Tests.vbproj stubs/DataServer/DataServer.vbproj stubs/Logon/Logon.vbproj examples/Example/Example.vbproj; do
  dotnet build -nologo -v q "$p"
done

export MONO_IOMAP=all
export TEMP="${TEMP:-$(mktemp -d)}"
rm -f "$TEMP/data.db"
mono stubs/DataServer/bin/Debug/net48/DataServer.exe "$TEMP/data.db" 8000 52888 &
SERVER=$!
trap 'kill $SERVER 2>/dev/null' EXIT
for i in $(seq 60); do (exec 3<>/dev/tcp/127.0.0.1/52888) 2>/dev/null && break; sleep 0.5; done
kill -0 $SERVER

case "$1" in
  test) timeout 900 xvfb-run -a mono tests/bin/Debug/net48/Tests.exe ;;
  example) mono examples/Example/bin/Debug/net48/Example.exe "${2:-$HOME/.frmMakeStartPara}" 6A1F2C3D-4B5E-4F60-8172-93A4B5C6D7E8 ;;
  *) echo "usage: bash run.sh test | example [settings-folder]"; exit 2 ;;
esac
