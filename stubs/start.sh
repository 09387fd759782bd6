#!/usr/bin/env bash
# Starts the program on the stand-in WDP folder stubs/WDP: its options live in stubs/.config (not tracked),
# where the first start writes the program's own setting "WDP Verzeichnis" pointing at stubs/WDP.
set -e
here=$(cd "$(dirname "$0")" && pwd)
export XDG_CONFIG_HOME="$here/.config" MONO_IOMAP=all
options="$XDG_CONFIG_HOME/Symbolgruppen Editor 2021/SGE_Optionen.xml"
if [ ! -f "$options" ]; then
  mkdir -p "$(dirname "$options")"
  printf '<?xml version="1.0" encoding="utf-8"?>\n<Daten><Abschnitt Name="Option"><Eintrag Name="WDP Verzeichnis" Wert="%s" /></Abschnitt></Daten>\n' "$here/WDP" > "$options"
fi
exec mono "$here/../src/bin/Debug/net48/SymbolgruppenEditor2021.exe" "$@"
