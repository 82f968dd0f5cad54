#!/usr/bin/env bash
# Builds SoftKuB2 with its tests and runs them under Mono and Xvfb, one at a time.
# The tests reach a SQLite database made from tests/SoftKuB2.Tests/testdata.sql through the ODBC DSN
# SoftKuB2Test, and keep their settings in a fresh home folder.
set -e
here="$(cd "$(dirname "$0")" && pwd)"
cd "$here"
dotnet build tests/SoftKuB2.Tests/SoftKuB2.Tests.vbproj -c Release -o out/tests -nologo -v q
runner="$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)"
work="$(mktemp -d)"
sqlite3 "$work/sales.db" < tests/SoftKuB2.Tests/testdata.sql
printf '[SoftKuB2Test]\nDriver=SQLite3\nDatabase=%s\n' "$work/sales.db" > "$work/odbc.ini"
export ODBCINI="$work/odbc.ini" HOME="$work/home" MONO_IOMAP=all
mkdir -p "$HOME"
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" out/tests/SoftKuB2.Tests.dll -parallel none -noshadow -xml "$work/results.xml" "$@" || true
total=$(grep -o '<assembly [^>]*' "$work/results.xml" | grep -o ' total="[0-9]*"' | grep -o '[0-9]*' || echo 0)
failed=$(grep -o '<assembly [^>]*' "$work/results.xml" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*' || echo 1)
passed=$(grep -o '<assembly [^>]*' "$work/results.xml" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*' || echo 0)
echo "$passed passed, $failed failed"
[ "$failed" = 0 ] && [ "$total" -gt 0 ]
