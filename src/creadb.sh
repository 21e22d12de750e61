#!/usr/bin/env bash
# Creates the module's PostgreSQL database on this machine (role and database dwqvda, the host's default
# connection) and loads the schema and seed of DWQVDA.sql. Run as root (or as a user that can `su postgres`).
# An argument names another database (same role), e.g. for a second copy of the data.
set -euo pipefail
cd "$(dirname "$0")"
db="${1:-dwqvda}"
pg_ctlcluster 15 main start 2>/dev/null || true
for i in $(seq 1 30); do pg_isready -q -h localhost && break; sleep 1; done
su postgres -c "psql -qtAc \"select 1 from pg_roles where rolname='dwqvda'\"" | grep -q 1 \
  || su postgres -c "psql -qc \"create role dwqvda login password 'dwqvda'\""
su postgres -c "psql -qtAc \"select 1 from pg_database where datname='$db'\"" | grep -q 1 \
  || su postgres -c "psql -qc \"create database $db owner dwqvda\""
PGPASSWORD=dwqvda psql -q -h localhost -U dwqvda -d "$db" -v ON_ERROR_STOP=1 -f DWQVDA.sql
