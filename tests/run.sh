#!/usr/bin/env bash
# Builds TelleNo and its tests, then runs every test with the xunit console runner under Mono and
# Xvfb. The runner is copied beside the tests, so the program's files land in the tests' folder.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build TelleNo.Tests.vbproj -nologo -v q
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe* bin/Debug/net48/
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.runner.*.dll bin/Debug/net48/
cd bin/Debug/net48
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe TelleNo.Tests.dll
