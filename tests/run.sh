#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb, with a HOME of their own
# (the registry, My.Settings and "My RENTELIO documents" live there).
set -eo pipefail
cd "$(dirname "$0")"
dotnet build StudyRENTELIOEditor.Tests.vbproj -nologo -v quiet
cd bin/Debug/net48
HOME=$(mktemp -d) FONTCONFIG_FILE=$PWD/fonts.conf MONO_IOMAP=all timeout 1800 xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe StudyRENTELIOEditor.Tests.dll -parallel none "$@"
