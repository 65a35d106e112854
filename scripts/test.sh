#!/usr/bin/env bash
# On a clean checkout: installs what is missing, builds, starts PostgreSQL and the site, runs the tests.
# The tests empty the housekeeping tables and fill them with their own rows.
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
bash "$top/scripts/install.sh"
bash "$top/scripts/start.sh"
dotnet test "$top/tests/HouseKeeping.Tests/HouseKeeping.Tests.vbproj"
