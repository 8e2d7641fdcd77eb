#!/bin/bash
# Builds the program, its tools and the tests, lays out a sample install, and runs the tests.
set -e
cd "$(dirname "$0")/.."
dotnet test tests/CT2012Z1.Tests.vbproj
