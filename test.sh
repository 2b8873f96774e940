#!/usr/bin/env bash
# Builds, starts MariaDB with a fresh test database and a fresh copy of both sites (their own
# ports, data and folders, so a running start is left alone), runs the tests, then stops them.
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
export PORT=${TEST_PORT:-8090} DBPORT=${TEST_DBPORT:-3316} FCGIPORT=${TEST_FCGIPORT:-9010}
export DBNAME=timeattendance_test RUN=$ROOT/.run/test DATA=$ROOT/.data/test-mysql
export WEB=$RUN/web ESS=$RUN/ess

dotnet build "$ROOT/TimeAttendance.sln" -nologo -v q
"$ROOT/start.sh" stop
rm -rf "$DATA" "$RUN"
mkdir -p "$RUN"
cp -r "$ROOT/web" "$WEB"
cp -r "$ROOT/ess" "$ESS"
rm -f "$WEB/Random.dat" "$WEB/Settings.txt" "$ESS/Settings.txt" "$WEB/Logs.txt"
# The outside hosts' proxy (web.config) is the tests' listener on PROXYPORT.
PROXYPORT=${TEST_PROXYPORT:-$((FCGIPORT + 1000))}
sed -i "s|http://127.0.0.1:9\"|http://127.0.0.1:$PROXYPORT\"|" "$WEB/web.config"
# The application logs its start and its background loop's passes while this file is there.
touch "$WEB/WriteLogs.txt"
trap '"$ROOT/start.sh" stop' EXIT
SKIP_BUILD=1 "$ROOT/start.sh"

export SITE_URL="http://127.0.0.1:$PORT" SITE_SETTINGS="$WEB/Settings.txt" SITE_PROXY_PORT=$PROXYPORT
if [ $# -gt 0 ]; then
  dotnet test "$ROOT/tests/Tests.vbproj" --no-build -nologo "$@"
  exit
fi
# The trial allows 200 employees and 5 devices, and the pages refuse to run past them: the test
# classes run a few at a time, each batch on a fresh database (the site keeps running).
BATCH=${TEST_BATCH:-6}
mapfile -t CLASSES < <(grep -ho "^Public Class [A-Za-z0-9_]*Tests\b" "$ROOT"/tests/*.vb | awk '{print $3}' | sort)
status=0
for ((i = 0; i < ${#CLASSES[@]}; i += BATCH)); do
  if [ "$i" -gt 0 ]; then
    mariadb --socket="$RUN/mysqld.sock" -uroot -e "drop database \`$DBNAME\`; create database \`$DBNAME\` character set utf8mb4"
    mariadb --socket="$RUN/mysqld.sock" -uroot "$DBNAME" <"$ROOT/eTimeTrackLiteLibrary/Database/schema.sql"
    mariadb --socket="$RUN/mysqld.sock" -uroot "$DBNAME" <"$ROOT/eTimeTrackLiteLibrary/Database/seed.sql"
  fi
  filter=$(printf '|FullyQualifiedName~Tests.%s.' "${CLASSES[@]:i:BATCH}")
  dotnet test "$ROOT/tests/Tests.vbproj" --no-build -nologo --filter "${filter:1}" || status=1
done
exit $status
