#!/usr/bin/env bash
# Starts the program: the project's own MariaDB with the schema (started and loaded if needed),
# Koneksi.ini beside TALDEDOR.exe for it, then TALDEDOR.exe under Mono (under Xvfb when there is no display).
set -e
cd "$(dirname "$0")/.."
DATADIR=${TALDEDOR_DBDIR:-$HOME/.taldedor-db}
PORT=${TALDEDOR_DBPORT:-3406}
DB=${TALDEDOR_DB:-taldedor}
EXE_DIR=002_TALDEDOR/src/bin/Debug/net48
[ -f "$EXE_DIR/TALDEDOR.exe" ] || dotnet build 002_TALDEDOR/src/TALDEDOR.vbproj -nologo -v q
bash 002_TALDEDOR/db/localdb.sh start "$DATADIR" "$PORT"
bash 002_TALDEDOR/db/localdb.sh load "$DATADIR" "$PORT" "$DB"
# Line 3 is the password of the database user taldedor, written the way Koneksi.bacanote reads it.
printf '127.0.0.1\ntaldedor\nnT_WX^be\n%s\n%s\n' "$DB" "$PORT" > "$EXE_DIR/Koneksi.ini"
# The closing check's update addresses point at a folder of this machine (put an update there to try one).
UPD="${TALDEDOR_UPDATE_DIR:-$HOME/.taldedor-update}"
sed -i -E "s#(key=\"UpdateVersionUrl\" value=\")[^\"]*#\1file://$UPD/version.txt#; s#(key=\"UpdateZipUrl\" value=\")[^\"]*#\1file://$UPD/update.zip#; s#(key=\"UpdateZipSha256Url\" value=\")[^\"]*#\1file://$UPD/update.sha256#" "$EXE_DIR/TALDEDOR.exe.config"
export MONO_IOMAP=all
cd "$EXE_DIR"
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a -s "-screen 0 1366x768x24" mono TALDEDOR.exe; fi
exec mono TALDEDOR.exe
