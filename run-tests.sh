#!/bin/bash
# Installs what is missing (Debian: mono-devel, xvfb, xauth, postgresql), starts PostgreSQL, creates the
# database, builds, and runs the tests under Xvfb. Ends with "N passed, N failed".
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all

need=()
command -v mono >/dev/null || need+=(mono-devel)
command -v xvfb-run >/dev/null || need+=(xvfb)
command -v xauth >/dev/null || need+=(xauth)
ls /usr/lib/postgresql/*/bin/pg_ctl >/dev/null 2>&1 || need+=(postgresql)
if [ ${#need[@]} -gt 0 ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi

# PostgreSQL on localhost, database "facturation" owned by role "facturation" (see src/App.config)
ver=$(ls /usr/lib/postgresql | sort -n | tail -1)
pg_lsclusters -h | grep -q "^$ver main" || pg_createcluster "$ver" main >/dev/null
if ! pg_isready -q -h localhost; then
    # A machine stopped with the server running leaves its lock files; a new process may now hold their PID
    rm -f /var/run/postgresql/.s.PGSQL.*.lock "$(pg_lsclusters -h | awk -v v="$ver" '$1 == v && $2 == "main" {print $6}')/postmaster.pid"
    pg_ctlcluster "$ver" main start || true
fi
for i in $(seq 30); do pg_isready -q -h localhost && break; sleep 1; done
su postgres -c "psql -q -v ON_ERROR_STOP=1" <<'SQL'
SELECT 'CREATE ROLE facturation LOGIN PASSWORD ''facturation''' WHERE NOT EXISTS (SELECT FROM pg_roles WHERE rolname = 'facturation')\gexec
SELECT 'CREATE DATABASE facturation OWNER facturation' WHERE NOT EXISTS (SELECT FROM pg_database WHERE datname = 'facturation')\gexec
SQL
export PGPASSWORD=facturation
cat src/Database/schema.sql src/Database/reference.sql | psql -q -h localhost -U facturation -d facturation -v ON_ERROR_STOP=1 >/dev/null

dotnet build LordarenFacturation.sln -v q -nologo
set +e
xvfb-run -a dotnet test tests/LordarenFacturation.Tests.vbproj --no-build -nologo 2>&1 | tee /tmp/facturation-tests.log
rc=${PIPESTATUS[0]}
line=$(grep -E "^(Passed|Failed)!" /tmp/facturation-tests.log | tail -1)
passed=$(echo "$line" | sed -nE 's/.*Passed: +([0-9]+).*/\1/p')
failed=$(echo "$line" | sed -nE 's/.*Failed: +([0-9]+),.*/\1/p')
echo "${passed:-0} passed, ${failed:-0} failed"
exit $rc
