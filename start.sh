#!/usr/bin/env bash
# Installs what the site needs, creates its database where it is absent, builds the site and serves
# src/ on 127.0.0.1:$PORT (default 8080) in the foreground: ASP.NET on Mono through FastCGI, behind nginx.
set -euo pipefail
cd "$(dirname "$0")"
PORT=${PORT:-8080}
FCGI_PORT=${FCGI_PORT:-$((PORT + 1))}

missing=""
for package in mono-complete mono-fastcgi-server4 nginx-light postgresql; do
    dpkg -s "$package" > /dev/null 2>&1 || missing="$missing $package"
done
if [ -n "$missing" ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
fi

# A socket lock file left by a server that is no longer running (a restored machine) stops the start.
service postgresql status > /dev/null || rm -f /var/run/postgresql/.s.PGSQL.*.lock
service postgresql start
admin() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -tAc "$1"; }
[ -n "$(admin "SELECT 1 FROM pg_roles WHERE rolname = 'hostsadmin'")" ] || admin "CREATE ROLE hostsadmin LOGIN PASSWORD 'hostsadmin'"
if [ -z "$(admin "SELECT 1 FROM pg_database WHERE datname = 'hostsadmin'")" ]; then
    admin "CREATE DATABASE hostsadmin OWNER hostsadmin"
    PGPASSWORD=hostsadmin psql -v ON_ERROR_STOP=1 -h localhost -U hostsadmin -d hostsadmin -f src/App_Data/schema.sql
fi

dotnet build src/App.vbproj -nologo -v quiet

run=$(mktemp -d)
cat > "$run/nginx.conf" <<NGINX
daemon off;
pid $run/nginx.pid;
error_log stderr;
events {}
http {
    access_log off;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    server {
        listen 127.0.0.1:$PORT;
        root $PWD/src;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
NGINX

fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:$FCGI_PORT &
fastcgi=$!
trap 'kill $fastcgi 2> /dev/null' EXIT
echo "Serving http://127.0.0.1:$PORT/admin/hostsoperatingsystems/addhosttype.aspx"
nginx -c "$run/nginx.conf" -p "$run"
