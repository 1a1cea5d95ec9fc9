#!/usr/bin/env bash
# Does what start.sh does, installs Chromium and its driver for the browser tests, loads the tests' own
# data (tests/data.sql) and runs the tests against the site.
set -euo pipefail
cd "$(dirname "$0")"
./start.sh
if ! command -v chromedriver >/dev/null; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q chromium chromium-driver
fi
PGPASSWORD=procedurestatus psql -q -h 127.0.0.1 -U procedurestatus -d procedurestatus -v ON_ERROR_STOP=1 -f tests/data.sql
SITE_URL=http://127.0.0.1:${PORT:-8080} dotnet test tests/Tests.vbproj
