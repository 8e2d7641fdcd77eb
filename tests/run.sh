#!/bin/bash
# Builds the program, its tool stand-ins and the setup stand-in, then runs the tests (they lay out the
# sample install themselves). Needs an X display (DISPLAY) for the tests that open forms.
set -e
cd "$(dirname "$0")/.."
for p in stubs/CTRegTool/CTRegTool.vbproj stubs/CT2012CopyTool/CT2012CopyTool.vbproj stubs/Setup/Setup.vbproj; do
    dotnet build "$p" -nologo -v q
done
export MONO_IOMAP=all MONO_REGISTRY_PATH="${MONO_REGISTRY_PATH:-/tmp/ct2012z1-tests/machinereg}"
command -v xdg-open >/dev/null || export PATH="$PWD/stubs/opener:$PATH"
mkdir -p "$HOME/Desktop"
dotnet test tests/CT2012Z1.Tests.vbproj
