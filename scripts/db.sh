#!/usr/bin/env bash
# Starts Debian's PostgreSQL cluster if it is down, creates the application's role and database if
# missing and loads the schema. Run as root; safe to run again.
set -euo pipefail
cd "$(dirname "$0")/.."
read -r version cluster status < <(pg_lsclusters -h | awk '{print $1, $2, $4; exit}')
[ "$status" = online ] || pg_ctlcluster "$version" "$cluster" start
psql_admin() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -tAc "$1"; }
[ -n "$(psql_admin "SELECT 1 FROM pg_roles WHERE rolname = 'cas'")" ] || psql_admin "CREATE ROLE cas LOGIN PASSWORD 'cas'"
[ -n "$(psql_admin "SELECT 1 FROM pg_database WHERE datname = 'cas'")" ] || psql_admin "CREATE DATABASE cas OWNER cas"
PGOPTIONS='-c client_min_messages=warning' PGPASSWORD=cas psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U cas -d cas -f src/App_Data/schema.sql
