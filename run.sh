#!/usr/bin/env bash
# bash run.sh test: builds and runs the tests. bash run.sh start: starts the screen in the example host.
# Both install what is missing from Debian, start MariaDB with the schema and the wsAbsenJT stub, and stop what they started.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all DSN="Server=localhost;Database=hr;User ID=hr;Password=hr" SERVICE_URL="http://localhost:8731/wsAbsenJT.asmx"

missing=$(for p in mono-complete xvfb xauth mariadb-server; do dpkg -s $p >/dev/null 2>&1 || echo $p; done)
if [ -n "$missing" ]; then
  apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing
fi

started=""
trap 'kill $started 2>/dev/null || true; [ -z "${db:-}" ] || service mariadb stop' EXIT
service mariadb status >/dev/null || { service mariadb start; db=1; }
mysql -e "CREATE DATABASE IF NOT EXISTS hr; CREATE USER IF NOT EXISTS hr@localhost IDENTIFIED BY 'hr'; GRANT ALL ON hr.* TO hr@localhost"
mysql hr < src/schema.sql

dotnet build stubs/wsAbsenJT
mono stubs/wsAbsenJT/bin/Debug/net48/wsAbsenJT.exe http://localhost:8731/ "$DSN" &
started=$!
for i in $(seq 50); do (echo > /dev/tcp/127.0.0.1/8731) 2>/dev/null && break; sleep 0.2; done

x=""
[ -n "${DISPLAY:-}" ] || x="xvfb-run -a"
if [ "${1:-test}" = start ]; then
  dotnet build example
  $x mono example/bin/Debug/net48/example.exe
else
  dotnet build tests
  $x mono ~/.nuget/packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe tests/bin/Debug/net48/tests.dll --noresult
fi
