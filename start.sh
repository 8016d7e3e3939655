#!/usr/bin/env bash
# Starts S001 here: builds it, makes the databases from src/Database in WORK/data when missing, points
# alvotec.ini at them and at this machine, starts the PDF printer and the instrument stand-ins (their
# samples in WORK/grain.txt and WORK/taste.txt), then runs the program under Mono and Xvfb.
# Here the USB-key licence check in Form_Main_Load refuses (no key), and the program ends (see README).
#   ./start.sh [WORK]        (default ~/s001)
set -euo pipefail
repo=$(cd "$(dirname "$0")" && pwd)
work=$(mkdir -p "${1:-$HOME/s001}/data" && cd "${1:-$HOME/s001}" && pwd)
dotnet build "$repo/src/S001.vbproj" -nologo -v q
out=$repo/src/bin/Debug/net48
for d in Master WData BData JData OData; do
    [ -f "$work/data/$d.mdb" ] || sqlite3 "$work/data/$d.mdb" < "$repo/src/Database/$d.sql"
done
printf '[SaveFolder]\r\nSave=%s\r\n[LAN]\r\nAddress=127.0.0.1:8080\r\n' "$work/data" > "$out/alvotec.ini"
[ -f "$work/grain.txt" ] || printf 'counts=1:35,4:3,12:2 length=5.1 width=2.85 thick=2.05 white=40\ncounts=1:50,6:5 length=5.0 width=2.8 thick=2.0 white=42\n' > "$work/grain.txt"
[ -f "$work/taste.txt" ] || printf 'receipt=1 score=75 amylose=19.5 protein=6.8 moisture=15 fat=12\nreceipt=2 score=68 amylose=20.1 protein=7.2 moisture=14.8 fat=13\n' > "$work/taste.txt"
sh "$repo/stubs/printer.sh" "$out"
pids=$(sh "$repo/stubs/Devices/start.sh" "$work" --real --http 8080 | awk '{print $2}')
trap 'kill $pids 2>/dev/null' EXIT
cd "$work"
ComSpec=$repo/stubs/Devices/cmd FONTCONFIG_FILE=$repo/stubs/fonts.conf LD_PRELOAD=$out/libptyioctl.so MONO_CONFIG=$out/mono.config MONO_IOMAP=all \
    xvfb-run -a mono "$out/S001.exe"
