#!/usr/bin/env bash
# Builds everything and runs all tests under Mono, on the display in DISPLAY or on a new Xvfb one.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build BackupRestore.slnx
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export MONO_IOMAP=all PATH="$PWD/stubs/cmd:$PATH"
if [ -z "${DISPLAY:-}" ]; then xvfb=(xvfb-run -a); else xvfb=(); fi
"${xvfb[@]}" mono "$runner" tests/bin/BackupRestoreScreens.Tests.exe -noshadow
