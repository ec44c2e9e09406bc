#!/usr/bin/env bash
# Installs what the print pages need, starts PostgreSQL with db/schema.sql and the README example's
# payment (db/example.sql) loaded, builds src/ and serves it with fastcgi-mono-server4 behind nginx
# on http://127.0.0.1:8080/ (Debian's xsp4 crashes under Mono 6.8). Run as root; running it again
# restarts the site.
set -euo pipefail
cd "$(dirname "$0")"
root=$(pwd)

if ! command -v mono >/dev/null || ! command -v fastcgi-mono-server4 >/dev/null || ! command -v nginx >/dev/null; then
    # A fresh machine may still run apt from its boot: apt-get update fails at once on a held lock, so retry.
    for _ in $(seq 60); do
        apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq -o DPkg::Lock::Timeout=600 \
            mono-devel mono-fastcgi-server4 nginx-light >/dev/null && break
        sleep 10
    done
    command -v fastcgi-mono-server4 >/dev/null && command -v nginx >/dev/null || exit 1
fi

pg_ctlcluster 15 main start >/dev/null 2>&1 || pg_ctlcluster 15 main status >/dev/null
runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 <<'SQL'
SELECT 'CREATE ROLE fennoren LOGIN PASSWORD ''fennoren''' WHERE NOT EXISTS (SELECT FROM pg_roles WHERE rolname = 'fennoren')\gexec
SELECT 'CREATE DATABASE fennoren OWNER fennoren' WHERE NOT EXISTS (SELECT FROM pg_database WHERE datname = 'fennoren')\gexec
SQL
for sql in db/schema.sql db/example.sql; do
    PGPASSWORD=fennoren PGOPTIONS="-c client_min_messages=warning" psql -q -h 127.0.0.1 -U fennoren -d fennoren -v ON_ERROR_STOP=1 -f "$sql"
done

dotnet build src/FennorenPaymentTransaction.vbproj -nologo -v quiet

pkill -f fastcgi-mono-server4 && sleep 1 || true
MONO_IOMAP=all nohup fastcgi-mono-server4 "/applications=/:$root/src" /socket=tcp:127.0.0.1:9001 >/tmp/fennoren-fastcgi.log 2>&1 &
cat >/etc/nginx/conf.d/fennoren.conf <<NGINX
server {
    listen 127.0.0.1:8080;
    root $root/src;
    location / {
        fastcgi_pass 127.0.0.1:9001;
        include /etc/nginx/fastcgi_params;
        fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        fastcgi_param PATH_INFO "";
    }
}
NGINX
nginx -s reload 2>/dev/null || nginx

for _ in $(seq 60); do
    curl -s -o /dev/null -m 60 http://127.0.0.1:8080/Print.aspx && break
    sleep 1
done
echo "Serving http://127.0.0.1:8080/ (fastcgi log: /tmp/fennoren-fastcgi.log)"
