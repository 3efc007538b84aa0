#!/usr/bin/env bash
# Starts the local PostgreSQL that stands in for SQL Server, creates the role and database that
# the "BannerManagement" connection string names, and loads the schema where it is not loaded
# yet. Run as root.
set -e
cd "$(dirname "$0")"
pg_ctlcluster 15 main status >/dev/null || pg_ctlcluster 15 main start
until pg_isready -q; do sleep 1; done
su postgres -c "psql -qtc \"SELECT 1 FROM pg_roles WHERE rolname = 'banner'\"" | grep -q 1 ||
    su postgres -c "psql -qc \"CREATE ROLE banner LOGIN PASSWORD 'banner'\""
su postgres -c "psql -qtc \"SELECT 1 FROM pg_database WHERE datname = 'bannermanagement'\"" | grep -q 1 ||
    su postgres -c "createdb -O banner bannermanagement"
export PGPASSWORD=banner
psql -h localhost -U banner -d bannermanagement -qtc "SELECT 1 FROM pg_namespace WHERE nspname = 'dbo'" | grep -q 1 ||
    psql -q -v ON_ERROR_STOP=1 -h localhost -U banner -d bannermanagement -f 003_DotNetCoreBannerManagementDAL/src/BannerManagement.sql
