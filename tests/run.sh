#!/usr/bin/env bash
# Builds TelleNo, its tests and the YoLink cloud stand-in, starts the stand-in on 127.0.0.1:18080,
# then runs every test with the xunit console runner under Mono and Xvfb. The runner is copied
# beside the tests, so the program's files land in the tests' folder.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build ../stubs/YoLinkCloud/YoLinkCloud.vbproj -nologo -v q
dotnet build TelleNo.Tests.vbproj -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48"
cp "$runner"/xunit.console.exe* "$runner"/xunit.runner.*.dll bin/Debug/net48/
mono ../stubs/YoLinkCloud/bin/Debug/net48/YoLinkCloud.exe 18080 > bin/Debug/net48/stand-in.log 2>&1 &
stand_in=$!
trap 'kill $stand_in' EXIT
export YOLINK_API_URI=http://127.0.0.1:18080
export TELLENO_DOWNLOADS_URI=http://127.0.0.1:18080/downloads/
cd bin/Debug/net48
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe TelleNo.Tests.dll
