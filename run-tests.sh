#!/usr/bin/env bash
# Builds the program, its stand-ins and its tests, then runs the tests under Mono on a display
# (xvfb-run gives one on a machine with none).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/TaxonomyViewer.Tests.vbproj
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
xvfb-run -a -s "-screen 0 1024x768x24" mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Debug/net48/TaxonomyViewer.Tests.dll -noappdomain -parallel none "$@"
