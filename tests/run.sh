#!/usr/bin/env bash
# Builds the program and the tests, then runs the tests under Mono and a virtual display.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/EstoqueCupom.Tests -nologo -v q
# Mono stores text in the encoding of LANG's locale and falls back to ASCII ("Feij?o") when the
# locale is not generated.
locale -a | grep -x pt_BR.utf8 >/dev/null || localedef -i pt_BR -f UTF-8 pt_BR.UTF-8
cd tests/EstoqueCupom.Tests/bin/Debug
export MONO_IOMAP=all LANG=pt_BR.UTF-8 FIREBIRD_LOCK="$(mktemp -d)" XDG_CONFIG_HOME="$(mktemp -d)"
xvfb-run -a mono xunit.console.exe EstoqueCupom.Tests.dll -parallel none -noshadow | tee saida-testes.txt
# The runner's summary as the plain closing line: "N passed, N failed".
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' saida-testes.txt |
  awk '{ print "tests: " ($1 - $2 - $3 - $4) " passed, " ($2 + $3) " failed, " $4 " skipped" }'
