#!/usr/bin/env bash
# Installs what is missing (mono, xvfb, postgresql), starts PostgreSQL, loads the schema and builds.
# "./setup.sh test" then runs the tests under Xvfb and prints "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")"
need=""
for p in mono-complete xvfb postgresql; do dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"; done
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
pgver=$(ls /etc/postgresql | sort -n | tail -1)
pg_ctlcluster "$pgver" main start 2>/dev/null || true
for _ in $(seq 30); do pg_isready -q -h 127.0.0.1 && break; sleep 1; done
sql() { su postgres -c "psql -tAc \"$1\""; }
[ "$(sql "SELECT 1 FROM pg_roles WHERE rolname='sytavan'")" = 1 ] || sql "CREATE ROLE sytavan LOGIN PASSWORD 'sytavan'"
# the program's database, and the tests' own
for db in sytavan sytavan_test; do
  [ "$(sql "SELECT 1 FROM pg_database WHERE datname='$db'")" = 1 ] || su postgres -c "createdb -O sytavan $db"
  PGOPTIONS=--client-min-messages=warning PGPASSWORD=sytavan psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U sytavan -d $db -f src/schema.sql
done
dotnet build src/SytaVan.vbproj -nologo -v q -clp:ErrorsOnly
[ "${1:-}" = test ] || exit 0
dotnet build tests/SytaVan.Tests.vbproj -nologo -v q -clp:ErrorsOnly
runner=$(ls -d ~/.nuget/packages/nunit.consolerunner/3.16.3/tools)/nunit3-console.exe
rm -f tests/TestResult.xml
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/SytaVan.Tests.dll --noheader --work=tests || true
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
r = ET.parse('tests/TestResult.xml').getroot()
p, f = int(r.get('passed')), int(r.get('failed')) + int(r.get('inconclusive', 0))
print(f"{p} passed, {f} failed")
sys.exit(0 if f == 0 and p > 0 and r.get('result') == 'Passed' else 1)
PY
