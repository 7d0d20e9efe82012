#!/bin/bash
# Starts the stand-in of the CRM server (stubs/SugarRest) on 127.0.0.1:PORT: MariaDB, the database
# sugarcrm with its schema and user, then bin/SugarRest.exe in the foreground (its pid is this script's).
# Build it first: dotnet build stubs/SugarRest/SugarRest.vbproj
# Usage: bash stubs/SugarRest/start.sh PORT
set -e
cd "$(dirname "$0")/../.."
service mariadb start
mariadb < stubs/SugarRest/schema.sql
MONO_IOMAP=all exec mono bin/SugarRest.exe "${1:-8088}"
