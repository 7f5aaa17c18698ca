#!/usr/bin/env bash
# Builds everything and runs all tests: MariaDB and its databases first, then xunit's net48
# console runner under Mono in Xvfb (Mono's Windows Forms is not thread-safe: no parallel runs).
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
bash "$top/Caracterizacao/db.sh"
dotnet build "$top/example/Example.vbproj" -nologo -v q
dotnet build "$top/tests/GUICaracterizacao.Tests/GUICaracterizacao.Tests.vbproj" -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
cd "$top/tests/GUICaracterizacao.Tests/bin/Debug/net48"
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" \
  mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" GUICaracterizacao.Tests.dll -parallel none
