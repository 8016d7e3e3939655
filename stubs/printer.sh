#!/bin/sh
# Sets up the printer S001 prints to (Debian's CUPS with printer-driver-cups-pdf): starts cupsd, adds the queue PDF
# and makes it the default. Each job is written as a PDF to ~/PDF of the user who printed (Out in
# /etc/cups/cups-pdf.conf). Safe to run again.
#   stubs/printer.sh [PROGRAM_DIR]
# With the folder of S001.exe, also writes PROGRAM_DIR/mono.config: Mono's own config with GdipDrawString and
# GdipDrawImageRectRect taken from PROGRAM_DIR/libgdiptext.so (stubs/native/gdiptext.c), so that text and images on
# the print pages land where they are drawn.
# S001 then runs with MONO_CONFIG=PROGRAM_DIR/mono.config.
set -e
pgrep -x cupsd >/dev/null || cupsd
i=0
until lpstat -r 2>/dev/null | grep -q "is running"; do
    [ $i -lt 50 ] || { echo "cupsd did not start" >&2; exit 1; }
    sleep 0.1
    i=$((i + 1))
done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
lpoptions -d PDF >/dev/null
[ -n "$1" ] || exit 0
dir=$(cd "$1" && pwd)
# Mono puts the later entries of its config first: this one has to precede the library's own line for gdiplus.
sed "/<dllmap dll=\"gdiplus\"/i\\
	<dllmap dll=\"gdiplus\"><dllentry dll=\"$dir/libgdiptext.so\" name=\"GdipDrawString\" target=\"GdipDrawString\"/><dllentry dll=\"$dir/libgdiptext.so\" name=\"GdipDrawImageRectRect\" target=\"GdipDrawImageRectRect\"/></dllmap>" \
    /etc/mono/config >"$dir/mono.config"
