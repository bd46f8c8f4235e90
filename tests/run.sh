#!/usr/bin/env bash
# Builds every part and the tests, then runs them under Mono (needs DISPLAY and the PDF printer).
set -e
cd "$(dirname "$0")"
dotnet build Tests.vbproj -nologo -v q
# -noappdomain: Mono can hang unloading the test AppDomain after the last test (a timer thread
# aborted mid-sort), so the tests run in the runner's own domain; paths come from Tests.dll's folder.
MONO_IOMAP=all mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" bin/Debug/net48/Tests.dll -parallel none -noappdomain "$@"
