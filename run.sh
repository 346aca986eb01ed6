#!/usr/bin/env bash
# ./run.sh start: installs what is missing (Debian packages; NuGet restores in the build), starts
#                 PostgreSQL, loads db/casualty.sql anew, builds and serves the site on
#                 http://127.0.0.1:$PORT/ (8080 by default) through nginx and the Mono FastCGI server.
# ./run.sh test:  the same, then the tests.
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD
PORT=${PORT:-8080}
RUN=/tmp/casualty-site

missing=()
for pkg in mono-devel mono-fastcgi-server4 nginx-light libjs-jquery postgresql curl; do
    dpkg -s "$pkg" >/dev/null 2>&1 || missing+=("$pkg")
done
if [ ${#missing[@]} -gt 0 ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${missing[@]}" >/dev/null
fi

pg_lsclusters -h | grep -q '^15 *main.*online' || pg_ctlcluster 15 main start
psql_admin() { su postgres -c "psql -qtAc \"$1\""; }
[ "$(psql_admin "SELECT 1 FROM pg_roles WHERE rolname = 'casualty'")" = 1 ] || psql_admin "CREATE ROLE casualty LOGIN PASSWORD 'casualty'"
[ "$(psql_admin "SELECT 1 FROM pg_database WHERE datname = 'casualty'")" = 1 ] || psql_admin "CREATE DATABASE casualty OWNER casualty"
PGPASSWORD=casualty psql -q -h 127.0.0.1 -U casualty -d casualty -v ON_ERROR_STOP=1 -f db/casualty.sql

dotnet build src/App.vbproj -nologo -v q

site="fastcgi-mono-server4|nginx -p $RUN"
pkill -f "$site" && while pgrep -f "$site" >/dev/null; do sleep 0.5; done
mkdir -p $RUN
cat > $RUN/nginx.conf <<CONF
pid nginx.pid;
error_log error.log;
events {}
http {
    include /etc/nginx/mime.types;
    access_log off;
    server {
        listen 127.0.0.1:$PORT;
        root $ROOT/web;
        location /Scripts/ { alias /usr/share/javascript/jquery/; }
        location / {
            fastcgi_pass unix:$RUN/fastcgi.sock;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
rm -f $RUN/fastcgi.sock
# umask 0: nginx's workers, which are not root, write to the socket.
(umask 0; setsid nohup fastcgi-mono-server4 /applications=/:$ROOT/web /socket=unix:$RUN/fastcgi.sock > $RUN/fastcgi.log 2>&1 < /dev/null &)
sleep 1
nginx -p $RUN -c nginx.conf
for i in $(seq 30); do
    curl -sf -o /dev/null http://127.0.0.1:$PORT/stubs/SignIn.aspx && break
    sleep 2
done
curl -sf -o /dev/null http://127.0.0.1:$PORT/stubs/SignIn.aspx || { echo "The site does not answer: see $RUN/fastcgi.log" >&2; exit 1; }
echo "Casualty site: sign in at http://127.0.0.1:$PORT/stubs/SignIn.aspx (user NURSE1, CLERK1 or TEMP1)"

if [ "${1:-start}" = test ]; then
    SITE_URL=http://127.0.0.1:$PORT/ dotnet test tests/Tests.vbproj
fi
