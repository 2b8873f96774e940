#!/usr/bin/env bash
# Starts the program: builds if needed, starts MariaDB (the first start creates the database and
# applies the schema), writes the sites' Settings.txt and SiteURL.config, then fastcgi-mono-server4
# with the applications / (web/) and /ESS (ess/) behind nginx on 127.0.0.1:$PORT.
#   ./start.sh          start everything (in the background) and wait until the sites answer
#   ./start.sh stop     stop what a start of the same settings started
# Settings come from the environment: PORT (8080), DBPORT (3306), FCGIPORT (9000),
# DBNAME (timeattendance), DATA (.data/mysql), RUN (.run), WEB (web), ESS (ess).
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
PORT=${PORT:-8080}
DBPORT=${DBPORT:-3306}
FCGIPORT=${FCGIPORT:-9000}
DBNAME=${DBNAME:-timeattendance}
DATA=${DATA:-$ROOT/.data/mysql}
RUN=${RUN:-$ROOT/.run}
WEB=${WEB:-$ROOT/web}
ESS=${ESS:-$ROOT/ess}
DBUSER=timeattendance
SQL="mariadb --socket=$RUN/mysqld.sock -uroot"

stop() {
  for p in nginx fastcgi mysqld; do
    if [ -f "$RUN/$p.pid" ]; then
      kill "$(cat "$RUN/$p.pid")" 2>/dev/null || true
      rm -f "$RUN/$p.pid"
    fi
  done
  pkill -f "fastcgi-mono-server4.exe.*tcp:127.0.0.1:$FCGIPORT" 2>/dev/null || true
}

if [ "${1:-}" = "stop" ]; then stop; exit 0; fi

mkdir -p "$RUN" "$DATA"

# Build (incremental: quick when nothing changed).
if [ "${SKIP_BUILD:-}" = "" ]; then
  dotnet build "$ROOT/TimeAttendance.sln" -nologo -v q
fi

# MariaDB, on loopback only.
if [ ! -d "$DATA/mysql" ]; then
  mariadb-install-db --datadir="$DATA" --user="$(id -un)" --auth-root-authentication-method=socket >"$RUN/mysql-install.log" 2>&1
fi
if ! $SQL -e "select 1" >/dev/null 2>&1; then
  mariadbd --datadir="$DATA" --socket="$RUN/mysqld.sock" --port="$DBPORT" --bind-address=127.0.0.1 \
    --pid-file="$RUN/mysqld.pid" --user="$(id -un)" --log-error="$RUN/mysqld.log" \
    --lower-case-table-names=1 --sql-mode=NO_ENGINE_SUBSTITUTION >/dev/null 2>&1 &
  for _ in $(seq 60); do $SQL -e "select 1" >/dev/null 2>&1 && break; sleep 0.5; done
fi
[ -f "$DATA/app-password" ] || head -c 18 /dev/urandom | base64 | tr -d '/+=' >"$DATA/app-password"
DBPASS=$(cat "$DATA/app-password")
if [ -z "$($SQL -N -e "show databases like '$DBNAME'")" ]; then
  $SQL -e "create database \`$DBNAME\` character set utf8mb4"
  $SQL "$DBNAME" <"$ROOT/eTimeTrackLiteLibrary/Database/schema.sql"
  $SQL "$DBNAME" <"$ROOT/eTimeTrackLiteLibrary/Database/seed.sql"
fi
$SQL -e "create user if not exists '$DBUSER'@'127.0.0.1' identified by '$DBPASS';
  alter user '$DBUSER'@'127.0.0.1' identified by '$DBPASS';
  grant all on *.* to '$DBUSER'@'127.0.0.1'; flush privileges"

# The library reads its connection from Settings.txt in each site folder (the device user upload
# looks for it in the site's Log folder).
mkdir -p "$WEB/Log"
for site in "$WEB" "$ESS" "$WEB/Log"; do
  cat >"$site/Settings.txt" <<EOF
Provider=MS SQL Server
Server=127.0.0.1,$DBPORT
Database=$DBNAME
Authentication=Sql Server Authentication
UserName=$DBUSER
Password=$DBPASS
DBTypeCode=
EOF
done
# The address the mailed links name (web.config's SiteURL).
for site in "$WEB" "$ESS"; do
  echo "<appSettings><add key=\"SiteURL\" value=\"http://127.0.0.1:$PORT\" /></appSettings>" >"$site/SiteURL.config"
done

# The two applications, behind nginx. Mono's OleDbConnection (the Excel imports' OLE DB) throws
# even from its finalizer: with Mono's configuration plus legacyUnhandledExceptionPolicy such an
# exception off the request threads no longer ends the server.
sed 's|</configuration>|<legacyUnhandledExceptionPolicy enabled="true" /></configuration>|' /etc/mono/config >"$RUN/mono-config"
if [ ! -f "$RUN/fastcgi.pid" ] || ! kill -0 "$(cat "$RUN/fastcgi.pid")" 2>/dev/null; then
  (cd "$RUN" && MONO_CONFIG="$RUN/mono-config" MONO_IOMAP=all exec fastcgi-mono-server4 /applications=/:"$WEB"/,/ESS:"$ESS"/ \
      /socket=tcp:127.0.0.1:"$FCGIPORT" /loglevels=Error >"$RUN/fastcgi.log" 2>&1) &
  echo $! >"$RUN/fastcgi.pid"
fi
mkdir -p "$RUN/nginx-tmp"
cat >"$RUN/nginx.conf" <<EOF
daemon off;
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
  access_log off;
  client_max_body_size 50m;
  client_body_temp_path $RUN/nginx-tmp;
  fastcgi_temp_path $RUN/nginx-tmp;
  server {
    listen 127.0.0.1:$PORT;
    root $WEB;
    # The pages are written in UTF-8 (as ASP.NET declares them); fastcgi-mono-server4 names no charset.
    charset utf-8;
    location / {
      fastcgi_pass 127.0.0.1:$FCGIPORT;
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
    }
  }
}
EOF
if [ ! -f "$RUN/nginx.pid" ] || ! kill -0 "$(cat "$RUN/nginx.pid")" 2>/dev/null; then
  nginx -c "$RUN/nginx.conf" >"$RUN/nginx.log" 2>&1 &
fi

for _ in $(seq 120); do
  code=$(curl -s -o /dev/null -w '%{http_code}' "http://127.0.0.1:$PORT/Default.aspx" || true)
  [ "$code" = "200" ] && break
  sleep 1
done
echo "Administrator site: http://127.0.0.1:$PORT/Default.aspx"
echo "Employee self-service: http://127.0.0.1:$PORT/ESS/Default.aspx"
