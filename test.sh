#!/usr/bin/env bash
# Builds every program into out/ and runs all tests there, under a virtual display.
set -e
cd "$(dirname "$0")"
dotnet build Cybeno.slnx
cd out
MONO_IOMAP=all xvfb-run -a mono xunit.console.exe *.Tests.dll -noappdomain -parallel none
