#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono (in Xvfb where no display).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build DataExploreStudio.slnx -nologo -v q -clp:ErrorsOnly
cd tests/bin/Debug/net48
run=(mono xunit.console.exe DataExploreStudio.Tests.dll -noappdomain -parallel none)
if [ -z "${DISPLAY:-}" ]; then run=(xvfb-run -a "${run[@]}"); fi
MONO_IOMAP=all "${run[@]}"
