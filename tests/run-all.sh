#!/usr/bin/env bash
# Builds everything and runs all tests under Xvfb, with MariaDB and the CRM stand-in (stubs/SugarRest) started for the
# server tests and stopped again at the end.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build ToolSuite.slnx
export SUGARREST_PORT=${SUGARREST_PORT:-18088}
MARIADB_WAS_UP=$(mariadb-admin ping > /dev/null 2>&1 && echo 1 || true)
bash stubs/SugarRest/start.sh "$SUGARREST_PORT" > /tmp/sugarrest.log 2>&1 &
SUGARREST_PID=$!
trap 'kill $SUGARREST_PID 2>/dev/null || true; [ -n "$MARIADB_WAS_UP" ] || service mariadb stop > /dev/null 2>&1 || true' EXIT
for i in $(seq 60); do curl -s "127.0.0.1:$SUGARREST_PORT/sugarcrm/rest/check.php" | grep -qx 2 && break; sleep 1; done
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test ToolSuite.slnx --no-build -m:1
