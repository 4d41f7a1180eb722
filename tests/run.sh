#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, starts the download server stand-in (as root)
# on an empty folder of its own, and runs the tests under Xvfb and Mono.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build WindowsBuild.slnx -nologo -v q
export WINDOWS_BUILD_IMAGES=$(mktemp -d) MONO_IOMAP=all PATH="$PWD/stubs/bin:$PATH"
chmod 755 "$WINDOWS_BUILD_IMAGES"
trap 'bash stubs/download-server/stop.sh; rm -rf "$WINDOWS_BUILD_IMAGES"' EXIT
bash stubs/download-server/start.sh "$WINDOWS_BUILD_IMAGES"
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/WindowsBuild.Tests/bin/Debug/net48/WindowsBuild.Tests.dll -noappdomain -parallel none
