#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs every test under Mono and Xvfb with
# fresh HOME and MONO_REGISTRY_PATH folders.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/Calsarex.Tests/Calsarex.Tests.vbproj
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/nunit.consolerunner/3.16.3/tools/nunit3-console.exe)
out=tests/Calsarex.Tests/bin/Debug/net48
home=$(mktemp -d) registry=$(mktemp -d)
trap 'rm -rf "$home" "$registry"' EXIT
HOME=$home MONO_REGISTRY_PATH=$registry MONO_IOMAP=all \
  xvfb-run -a mono "$runner" --inprocess --noresult "$out/Calsarex.Tests.dll" "$@" </dev/null
