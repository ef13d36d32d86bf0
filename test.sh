#!/usr/bin/env bash
# Builds everything, starts the site for the run (start.sh), runs the tests, and stops the site after.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build build.proj -nologo -v q
trap './start.sh stop' EXIT
# The tests run on a fresh shop database made from db/, not on the one ./start.sh keeps in run/data.
export SHOP_DATA=$PWD/run/test-data
rm -rf "$SHOP_DATA"
SKIP_BUILD=1 ./start.sh
dotnet test tests/Shop.Tests.vbproj --no-build -nologo "$@"
