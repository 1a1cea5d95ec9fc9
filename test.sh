#!/usr/bin/env bash
# Does what start.sh does, loads the tests' own data (tests/data.sql) and runs the tests against the site.
set -euo pipefail
cd "$(dirname "$0")"
./start.sh
PGPASSWORD=procedurestatus psql -q -h 127.0.0.1 -U procedurestatus -d procedurestatus -v ON_ERROR_STOP=1 -f tests/data.sql
SITE_URL=http://127.0.0.1:${PORT:-8080} dotnet test tests/Tests.vbproj
