#!/usr/bin/env bash
# Builds every part, then runs all the tests with xunit's console runner under mono; the Windows
# Forms tests need a display, so the run goes under xvfb-run.
set -e
cd "$(dirname "$0")"
dotnet build FrontEnd.slnx
xunit="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
xvfb-run -a mono "$xunit" */tests/bin/Debug/*.Tests.dll -parallel none
