#!/usr/bin/env bash
# Builds every part of the solution and runs the tests under Mono (and Xvfb where there is no display).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build RALMETEC.sln -nologo -v:q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
run() { if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a "$@"; fi; }
run mono "$runner" out/*.Tests/*.Tests.dll -parallel none -noshadow "$@"
