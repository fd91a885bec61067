#!/bin/bash
# Start command: builds the program, lays out a fresh install in run/ (where the program looks:
# next to Selvotro.exe), and starts it under Mono. Arguments go to the program's command line
# (FmStart: "ClientId|ClientName|PractitionerName|ClientGuid|ExerciseString|window" or an HL7 message).
set -e
cd "$(dirname "$0")"
R="$PWD/run"

dotnet build src/Selvotro.vbproj -nologo -v q -clp:ErrorsOnly -o "$R"

# Database from the schema script, the backup folder with the shipped copy Restore Exercise/Protocol
# read, the placeholder pictures (FmStart looks for Ex0018as.cmp, FmAddPic for Blank.cmp).
[ -f "$R/velviza4.mdb" ] || sqlite3 "$R/velviza4.mdb" < src/Data/velviza4.sql
mkdir -p "$R/backup"
[ -f "$R/backup/velviza4.mdb" ] || cp "$R/velviza4.mdb" "$R/backup/"
for P in src/Data/*.cmp; do [ -f "$R/${P##*/}" ] || cp "$P" "$R/"; done

# ElteTo.ini beside the program points at the data; CheckUpdate is read before it is found, from
# the registry (Mono keeps it under ~/.mono/registry), so it goes there too.
[ -f "$R/ElteTo.ini" ] || printf '[ElteTo]\nDBMPath=%s/\nPicPath=%s/\nCheckUpdate=False\n' "$R" "$R" > "$R/ElteTo.ini"
K="$HOME/.mono/registry/CurrentUser/software/vb and vba program settings/exercise pro/exercisepro"
if [ ! -f "$K/values.xml" ]; then
  mkdir -p "$K" && printf '<values>\n<value name="CheckUpdate"\ntype="string">False</value>\n</values>\n' > "$K/values.xml"
elif ! grep -q 'name="CheckUpdate"' "$K/values.xml"; then
  sed -i 's#</values>#<value name="CheckUpdate"\ntype="string">False</value>\n</values>#' "$K/values.xml"
fi

# Printing goes to CUPS; with no printer set up, a PDF printer (cups-pdf) becomes the default.
if command -v cupsd >/dev/null; then
  lpstat -r 2>/dev/null | grep -q "is running" || cupsd || true
  if ! lpstat -d 2>/dev/null | grep -q ":" && [ -f /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd ]; then
    lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd && lpadmin -d PDF || true
  fi
fi

export MONO_IOMAP=all MONO_HELP_VIEWER=true
cd "$R"
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a mono Selvotro.exe "$@"
fi
exec mono Selvotro.exe "$@"
