#!/usr/bin/env bash
# Builds SoftKuB2 (when needed) and starts it under Mono; .sfcb paths given here open and run.
set -e
here="$(cd "$(dirname "$0")" && pwd)"
if [ ! -f "$here/out/app/SoftKuB2.exe" ] || [ -n "$(find "$here/src" "$here/stubs" -newer "$here/out/app/SoftKuB2.exe" -type f | head -1)" ]; then
  dotnet build "$here/src/SoftKuB2.vbproj" -c Release -o "$here/out/app" -nologo -v q >&2
fi
export MONO_IOMAP=all
exec mono "$here/out/app/SoftKuB2.exe" "$@"
