#!/bin/sh
# Starts the instrument stand-ins for a run of S001 whose working folder is WORKDIR:
#   stubs/Devices/start.sh WORKDIR [grain discriminator options, e.g. --real --http 80 --kind 0]
# The grain discriminator serves WORKDIR/COM$GRAIN_COM (default 1) with the samples in WORKDIR/grain.txt,
# the taste analyser WORKDIR/COM$TASTE_COM (default 2) with those in WORKDIR/taste.txt; a stand-in whose
# samples file is missing is not started. Prints "grain <pid>" and "taste <pid>"; logs go to
# WORKDIR/grain.log and WORKDIR/taste.log. S001 then runs in WORKDIR with
# LD_PRELOAD=<S001's folder>/libptyioctl.so and ComSpec=<this folder>/cmd.
set -e
here=$(cd "$(dirname "$0")" && pwd)
work=$(cd "$1" && pwd)
shift
exe=${DEVICES_EXE:-$here/bin/Devices.exe}
[ -f "$exe" ] || dotnet build "$here/Devices.vbproj" -o "$(dirname "$exe")" >/dev/null
for dev in grain taste; do
    [ -f "$work/$dev.txt" ] || continue
    if [ $dev = grain ]; then com=$work/COM${GRAIN_COM:-1}; else com=$work/COM${TASTE_COM:-2}; set --; fi
    rm -f "$com"
    mono "$exe" $dev --link "$com" --samples "$work/$dev.txt" "$@" >"$work/$dev.log" 2>&1 &
    echo "$dev $!"
    i=0
    while [ ! -L "$com" ] && [ $i -lt 100 ]; do sleep 0.1; i=$((i + 1)); done
done
