#!/usr/bin/env bash
# Builds every project (All.slnx) and runs every test under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build All.slnx -v q -clp:NoSummary
out="${BUILDROOT:-.}"
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
dlls=$(find "$out" -path '*/bin/Debug/net48/*.Tests.dll' -name '*.Tests.dll' | grep -v '/obj/' | sort -u)
MONO_IOMAP=all timeout 2400 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" $dlls -verbose
