#!/usr/bin/env bash
# Builds the site, makes its SQLite database from the schema when it is missing, and serves the site on
# 127.0.0.1:$PORT (8080 by default) through mono-fastcgi-server4 and nginx until it is stopped.
set -euo pipefail
cd "$(dirname "$0")"
PORT="${PORT:-8080}"
FCGI_PORT="${FCGI_PORT:-$((PORT + 1))}"
SITE="$PWD/src"
dotnet build src/App.vbproj -nologo -v q
dotnet build stubs/SignInStub.vbproj -nologo -v q
[ -d src/node_modules/jquery ] || npm install --prefix src --no-audit --no-fund
[ -f src/App_Data/Emr.db ] || sqlite3 src/App_Data/Emr.db < src/App_Data/Schema.sql
RUN="$(mktemp -d)"
chmod 755 "$RUN"
cat > "$RUN/nginx.conf" <<CONF
daemon off;
pid nginx.pid;
error_log error.log;
events {}
http {
    access_log off;
    client_body_temp_path body;
    fastcgi_temp_path fastcgi;
    proxy_temp_path proxy;
    uwsgi_temp_path uwsgi;
    scgi_temp_path scgi;
    server {
        listen 127.0.0.1:$PORT;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME $SITE\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
CONF
fastcgi-mono-server4 /applications=/:"$SITE"/ /socket=tcp:127.0.0.1:"$FCGI_PORT" &
FCGI=$!
nginx -p "$RUN" -c "$RUN/nginx.conf" &
NGINX=$!
trap 'kill $FCGI $NGINX 2>/dev/null; wait; rm -rf "$RUN"' EXIT
trap 'exit 0' INT TERM
echo "Serving on http://127.0.0.1:$PORT/ : open /SM/LeadCommunication.aspx?ldcslno=<LDC_SLNO>"
wait -n
