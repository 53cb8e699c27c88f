#!/usr/bin/env bash
# Creates the role and the database that the settings file (src/INI/COMMON.XML) names, with the
# tables of db/schema.sql, where they are missing. Run as root (or a user that may become postgres).
# Usage: bash db/setup.sh [database]   (default denp_get; the tests use denp_get_test)
set -euo pipefail
db=${1:-denp_get}
here=$(cd "$(dirname "$0")" && pwd)
su_psql() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -qAt "$@"; }
[ "$(su_psql -c "SELECT 1 FROM pg_roles WHERE rolname = 'denp'")" = 1 ] ||
  su_psql -c "CREATE ROLE denp LOGIN PASSWORD 'denp'"
if [ "$(su_psql -c "SELECT 1 FROM pg_database WHERE datname = '$db'")" != 1 ]; then
  su_psql -c "CREATE DATABASE $db OWNER denp ENCODING 'UTF8' TEMPLATE template0"
  PGPASSWORD=denp psql -h localhost -U denp -d "$db" -v ON_ERROR_STOP=1 -q -f "$here/schema.sql"
fi
