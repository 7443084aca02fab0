#!/bin/sh
# Builds Dabke and serves it on http://127.0.0.1:PORT/ (default 8080) until Ctrl-C.
# A second argument names a folder to serve a copy of src/ from, with fresh databases (the tests use it).
set -e
cd "$(dirname "$0")"
PORT=${1:-8080}
SITE=src
dotnet build src/Dabke.vbproj -nologo -v q
if [ -n "$2" ]; then
    SITE=$2
    cp -r src/. "$SITE"
    rm -rf "$SITE"/obj "$SITE"/App_Data/*.db "$SITE"/App_Data/*.sqlite
fi
SITE=$(cd "$SITE" && pwd)
[ -f "$SITE/App_Data/Dabke.db" ] || sqlite3 "$SITE/App_Data/Dabke.db" < "$SITE/App_Data/Dabke.sql"
[ -f "$SITE/App_Data/aspnetdb.sqlite" ] || sqlite3 "$SITE/App_Data/aspnetdb.sqlite" < "$SITE/App_Data/aspnetdb.sql"
RUN=$(mktemp -d)
cat > "$RUN/nginx.conf" <<CONF
user root;
daemon off;
pid $RUN/nginx.pid;
error_log stderr;
events {}
http {
    access_log off;
    client_body_temp_path $RUN;
    fastcgi_temp_path $RUN;
    server {
        listen 127.0.0.1:$PORT;
        root $SITE;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass unix:$RUN/fcgi.sock;
        }
    }
}
CONF
PATH="$PWD/stubs:$PATH" fastcgi-mono-server4 /applications=/:"$SITE"/ /socket=unix:"$RUN/fcgi.sock" &
MONO=$!
nginx -e stderr -p "$RUN" -c "$RUN/nginx.conf" &
NGINX=$!
trap 'kill $MONO $NGINX 2>/dev/null; rm -rf "$RUN"' INT TERM EXIT
echo "Dabke: http://127.0.0.1:$PORT/Default.aspx"
wait
