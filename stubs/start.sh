#!/usr/bin/env bash
# Starts a program of this project under Mono: bash stubs/start.sh [TWCLeo|TWCLeoRun]
# Stand-in for what Windows sets up for the user: the registry value Personal (the Documents
# folder, in Mono's own registry under ~/.mono) is seeded where it is missing, and the stand-in
# explorer.exe is put on PATH. Runs under xvfb-run where there is no display.
set -e
here=$(cd "$(dirname "$0")" && pwd)
exe=$here/../001_TWCLeo/src/bin/Debug/net48/${1:-TWCLeo}.exe
reg="$HOME/.mono/registry/CurrentUser/.default/software/microsoft/windows/currentversion/explorer/user shell folders"
if ! grep -qs 'name="Personal"' "$reg/values.xml"; then
  mkdir -p "$reg" "$HOME/Documents"
  [ -f "$reg/values.xml" ] || echo '<values>' > "$reg/values.xml"
  sed -i '/<\/values>/d' "$reg/values.xml"
  printf '<value name="Personal"\ntype="string">%s</value>\n</values>\n' "$HOME/Documents" >> "$reg/values.xml"
fi
export PATH="$here:$PATH" MONO_IOMAP=all
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a mono "$exe"
fi
exec mono "$exe"
