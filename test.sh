#!/usr/bin/env bash
# Builds every part and every test project, then runs all the tests under Mono (windows under Xvfb).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build HVTools.slnx -c Release
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
xvfb-run -a mono "$runner" $(for t in tests/*/; do t=${t%/}; echo "$t/bin/Release/net48/${t#tests/}.dll"; done) -noshadow
