#!/bin/bash
# Builds the three parts and the tests, then runs every test under Mono in a virtual display.
set -e
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj -v q -nologo
cd tests/bin/Debug/net48
# AppData, LocalAppData and the user registry of the run lie in a fresh home folder.
export HOME=$(mktemp -d)
MONO_IOMAP=all timeout 1200 xvfb-run -a -s "-screen 0 1280x1024x24" mono runner/xunit.console.exe Tests.dll -noshadow -parallel none
