#!/usr/bin/env bash
# Starts the example on one screen: configuracao, respostas, consulta or turma.
# Needs a display (under Xvfb: xvfb-run -a bash example/run.sh turma).
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
mysqladmin ping >/dev/null 2>&1 || bash "$top/Caracterizacao/db.sh"
dotnet build "$top/example/Example.vbproj" -nologo -v q >/dev/null
# The screens are drawn in Tahoma: Debian's fonts-wine has it, outside fontconfig's folders.
if [ -e /usr/share/wine/fonts/tahoma.ttf ] && ! fc-list | grep -q Tahoma; then
  mkdir -p ~/.local/share/fonts && ln -sf /usr/share/wine/fonts/tahoma*.ttf ~/.local/share/fonts/ && fc-cache -f >/dev/null
fi
cd "$top/example/bin/Debug/net48"
MONO_IOMAP=all exec mono Example.exe "$@"
