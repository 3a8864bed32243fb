#!/usr/bin/env bash
# Lays out a run folder from the repo and starts one program of the product under Mono.
#   ./start.sh [Program.exe [args...]]     (default EFanPlan.exe, the main program)
# RUN=<folder> picks the run folder (default ./run). Without a DISPLAY an Xvfb display :7 is started.
set -e
top=$(cd "$(dirname "$0")" && pwd)
run=${RUN:-$top/run}
prog=${1:-EFanPlan.exe}; shift || true
[ -f "$top/bin/EFanPlan.exe" ] || dotnet build "$top/EFanPlan.slnx" -nologo -v:q
mkdir -p "$run"
cd "$run"
mkdir -p Msta User Data Work Doc Tmp Pict PictWeb JpgPQ
cp -u "$top"/bin/*.exe "$top"/bin/*.EXE "$top"/bin/*.dll "$run"/ 2>/dev/null || true
# The databases: each data/<Folder>/<Name>.sql becomes <run>/<Folder>/<Name>.mdb (an SQLite file),
# where that file is not there yet (a run folder keeps its data between starts).
dbs=$(mktemp -d); bash "$top/data/build-dbs.sh" "$dbs"; cp -rn "$dbs"/. "$run"/; rm -rf "$dbs"
# The workbook templates (Msta\KankiMituE.xlsx...): sheets named as the code looks them up, no content;
# Msta\MstKanki_E.DAT: the 換気計算書 remarks master (pattern 1, its lines without text).
cp -n "$top"/data/Msta/*.xls "$top"/data/Msta/*.xlsx "$top"/data/Msta/*.XLS "$top"/data/Msta/*.XLSX "$top"/data/Msta/*.DAT Msta/
# Pict: white placeholders for the pictures the programs load by name (not the product pictures).
cp -n "$top"/data/Pict/* Pict/
# Doc\EULA.VDE3: a plain zip holding EULA.rtf.
[ -f Doc/EULA.VDE3 ] || (cd "$top/data/Doc" && python3 -c "import zipfile,sys; z=zipfile.ZipFile(sys.argv[1],'w'); z.write('EULA.rtf'); z.close()" "$run/Doc/EULA.VDE3")
# The settings file points every folder variable inside the run folder.
if [ ! -f EFanPlan_10.ini ]; then
  sed "s#@RUN@#$run#g" "$top/data/EFanPlan_10.ini" > EFanPlan_10.ini
fi
# MONO_WINFORMS_XIM_STYLE: typed keys go straight to the controls (the X input method crashes Mono under Xvfb).
export MONO_IOMAP=all MONO_WINFORMS_XIM_STYLE=disabled
export FONTCONFIG_FILE="$top/data/fonts.conf"
# The product assumes a Japanese culture (month names, date order): Mono takes it from LANG. Where the ja_JP
# locale is not installed, the C.UTF-8 categories keep the character set UTF-8.
unset LC_ALL; export LANG=ja_JP.UTF-8
locale -a 2>/dev/null | grep -qix 'ja_JP.utf-\?8' || for c in CTYPE NUMERIC TIME COLLATE MONETARY MESSAGES PAPER NAME ADDRESS TELEPHONE MEASUREMENT IDENTIFICATION; do export LC_$c=C.UTF-8; done
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :7 -screen 0 1280x1024x24 >/dev/null 2>&1 & export DISPLAY=:7; sleep 1
  # A window manager: the programs start their work in Form.Activated, which Mono raises only when
  # a window manager makes the window active.
  openbox >/dev/null 2>&1 &
fi
exec mono "$run/$prog" "$@"
