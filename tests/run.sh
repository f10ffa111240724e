#!/usr/bin/env bash
# Builds and installs Task-Q for a throw-away HOME, then runs the tests on the display in DISPLAY.
set -eu
root=$(cd "$(dirname "$0")/.." && pwd)
export NUGET_PACKAGES=${NUGET_PACKAGES:-$HOME/.nuget/packages}
export HOME=$(mktemp -d)
export MONO_IOMAP=all
env -u http_proxy -u https_proxy bash "$root/install/install.sh"
env -u http_proxy -u https_proxy dotnet build "$root/tests/TaskQ.Tests.vbproj" -nologo -v q
http_proxy=http://127.0.0.1:9 timeout 1800 dotnet test "$root/tests/TaskQ.Tests.vbproj" --no-build
