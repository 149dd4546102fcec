#!/bin/sh
# Builds the client, the vault service stand-in and the tests, then runs every test under Mono
# and Xvfb, with a new HOME so that Mono's registry (the program's settings) starts empty.
set -e
cd "$(dirname "$0")"
dotnet build stubs
dotnet build tests
packages="$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')"
results="$(mktemp -d)"
HOME="$results" xvfb-run -a -s "-screen 0 1024x768x24" \
    mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    tests/bin/Debug/net48/ScriptVault.Tests.exe -noshadow -xml "$results/results.xml"
# The program's End, reached inside the runner, would stop it with no results written.
test -s "$results/results.xml"
