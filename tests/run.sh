#!/usr/bin/env bash
# Builds the program and the tests, then runs the tests under Mono and a virtual display.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/EstoqueCupom.Tests -nologo -v q
cd tests/EstoqueCupom.Tests/bin/Debug
export MONO_IOMAP=all LANG=pt_BR.UTF-8 FIREBIRD_LOCK="$(mktemp -d)" XDG_CONFIG_HOME="$(mktemp -d)"
xvfb-run -a mono xunit.console.exe EstoqueCupom.Tests.dll -parallel none -noshadow
