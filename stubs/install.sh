#!/usr/bin/env bash
# Stand-in installer (the product's real installer can't be had here).
# Makes an installed folder from the built programs and seeds Mono's file registry with the
# settings the programs read, so that each program starts as if installed.
#
# Usage: bash stubs/install.sh DIR        (DIR defaults to ./run)
#   DIR/installed  InstalledDir: the programs, their data files and logs
#   DIR/registry   MONO_REGISTRY_PATH (HKLM and HKCU)
#   DIR/env        the environment the programs run with: `. DIR/env` before `mono X.exe`
# Ports: ADMIN_PORT, FTP_PORT, DAPINIT_PORT from the environment, else free ones on this machine.
# Fragments in stubs/install.d/*.sh add what single parts need (sourced in order).
set -euo pipefail
STUBS=$(cd "$(dirname "$0")" && pwd)
ROOT=$(dirname "$STUBS")
DIR=$(mkdir -p "${1:-$ROOT/run}" && cd "${1:-$ROOT/run}" && pwd)
INSTALLED=$DIR/installed
REG=$DIR/registry
mkdir -p "$INSTALLED" "$REG"
freeport() { python3 -c 'import socket; s=socket.socket(); s.bind(("127.0.0.1",0)); print(s.getsockname()[1])'; }
ADMIN_PORT=${ADMIN_PORT:-$(freeport)}
FTP_PORT=${FTP_PORT:-$(freeport)}
DAPINIT_PORT=${DAPINIT_PORT:-$(freeport)}
APPKEY='HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO'
regset() { python3 "$STUBS/regset.py" "$REG" "$@"; }

# the built programs (Debug build of each part) with their libraries and .exe.config
for bin in "$ROOT"/0*/src/bin/Debug; do
  [ -d "$bin" ] && cp -r "$bin"/. "$INSTALLED"/
done

regset "$APPKEY" InstalledDir "$INSTALLED"
regset "$APPKEY\\FtpStationServer" TcpPortNumberAdmin "$ADMIN_PORT"
regset "$APPKEY\\FtpStationServer" FtpPortNumber "$FTP_PORT"
regset "$APPKEY\\FtpStationServer" StationNameLocal "Station1"
regset "$APPKEY\\DapInit" PortNumber "$DAPINIT_PORT"
regset "$APPKEY\\DapInit" Timeout "5"

cat > "$DIR/env" <<ENV
export MONO_REGISTRY_PATH='$REG'
export MONO_IOMAP=all
export HOME='$DIR/home'
ENV
mkdir -p "$DIR/home/.mono/registry"
ln -sfn "$REG/CurrentUser" "$DIR/home/.mono/registry/CurrentUser" 2>/dev/null || true
mkdir -p "$REG/CurrentUser"

for fragment in "$STUBS"/install.d/*.sh; do
  [ -e "$fragment" ] && . "$fragment"
done
echo "installed: $INSTALLED  registry: $REG  admin port: $ADMIN_PORT  ftp port: $FTP_PORT  DapInit port: $DAPINIT_PORT"
