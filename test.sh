#!/usr/bin/env bash
# Installs what is missing (Mono, PostgreSQL), starts a throwaway PostgreSQL on 127.0.0.1:55432,
# loads the schema, then builds and runs the tests. Run it as root.
set -euo pipefail
cd "$(dirname "$0")"

need=()
command -v mono >/dev/null || need+=(mono-complete)
ls /usr/lib/postgresql/*/bin/initdb >/dev/null 2>&1 || need+=(postgresql)
if [ ${#need[@]} -gt 0 ]; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q "${need[@]}"
fi

pgbin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)
data=$(mktemp -d)
chown postgres "$data"
runuser -u postgres -- "$pgbin/initdb" -D "$data/db" -A trust -U postgres >/dev/null
runuser -u postgres -- "$pgbin/pg_ctl" -D "$data/db" -o "-h 127.0.0.1 -p 55432 -k $data" -l "$data/log" -w start
trap 'runuser -u postgres -- "$pgbin/pg_ctl" -D "$data/db" -m fast stop >/dev/null; rm -rf "$data"' EXIT

psql -h 127.0.0.1 -p 55432 -U postgres -q -c 'CREATE DATABASE accounting'
psql -h 127.0.0.1 -p 55432 -U postgres -d accounting -q -v ON_ERROR_STOP=1 -f RenbeVio.Accounting.DataEntities/schema.sql

dotnet test tests
