#!/bin/bash
# Starts the whole site on this machine: PostgreSQL with the schema (src/CoreDetails.sql), an SMTP
# server that writes each e-mail it receives to run/mail/new, and Mono's ASP.NET
# (fastcgi-mono-server4) behind nginx. Installs what is missing and builds first.
# `./start.sh stop` stops the SMTP server and the web host.
set -e
cd "$(dirname "$0")"
ROOT=$PWD
RUN=$ROOT/run

stop() {
    [ -f "$RUN/nginx.pid" ] && nginx -p "$RUN/" -c "$ROOT/conf/nginx.conf" -e "$RUN/nginx-error.log" -s stop 2>/dev/null || true
    for p in mono smtp; do
        [ -f "$RUN/$p.pid" ] && kill "$(cat "$RUN/$p.pid")" 2>/dev/null || true
        rm -f "$RUN/$p.pid"
    done
    pkill -f "fastcgi-mono-server4.exe /applications=/:$ROOT/src" 2>/dev/null || true
}
if [ "$1" = stop ]; then stop; exit 0; fi

missing=""
for p in mono-complete mono-fastcgi-server4 nginx-light postgresql python3-aiosmtpd; do
    dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing
fi
dotnet build src/App.vbproj -nologo -v q
stop
mkdir -p "$RUN/tmp" "$RUN/mail/cur" "$RUN/mail/new" "$RUN/mail/tmp"

# The database: the machine's PostgreSQL cluster, with a user and database for the site.
read -r pgver pgname < <(pg_lsclusters -h | head -1 | awk '{print $1, $2}')
pg_ctlcluster "$pgver" "$pgname" start 2>/dev/null || true
asadmin() { su postgres -c "psql -qtAc \"$1\""; }
[ "$(asadmin "SELECT 1 FROM pg_roles WHERE rolname = 'grants'")" = 1 ] || asadmin "CREATE ROLE grants LOGIN PASSWORD 'grants'"
[ "$(asadmin "SELECT 1 FROM pg_database WHERE datname = 'grants'")" = 1 ] || asadmin "CREATE DATABASE grants OWNER grants"
PGPASSWORD=grants PGOPTIONS=--client-min-messages=warning psql -q -h 127.0.0.1 -U grants -d grants -v ON_ERROR_STOP=1 -f src/CoreDetails.sql

# The mail server: aiosmtpd, each message landing as a file in run/mail/new. Mono's SmtpClient
# sends the HTML body as one line, longer than the 1000 characters aiosmtpd takes by default,
# so its line limit is raised before it starts.
/usr/bin/python3 -c 'import aiosmtpd.smtp, aiosmtpd.main; aiosmtpd.smtp.SMTP.line_length_limit = 1 << 20; aiosmtpd.main.main()' -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox "$RUN/mail" >"$RUN/smtp.log" 2>&1 &
echo $! >"$RUN/smtp.pid"

# The web host; stubs/ on its PATH gives Mono the vbnc it runs to compile the markup.
PATH="$ROOT/stubs:$PATH" fastcgi-mono-server4 /applications=/:"$ROOT/src" /socket=tcp:127.0.0.1:9000 >"$RUN/mono.log" 2>&1 &
echo $! >"$RUN/mono.pid"
nginx -p "$RUN/" -c "$ROOT/conf/nginx.conf" -e "$RUN/nginx-error.log"

URL=http://127.0.0.1:8080/WhatWeDo.aspx
for i in $(seq 120); do
    curl -sf -o /dev/null "$URL" && break
    sleep 1
done
curl -sf -o /dev/null "$URL" || { echo "The site did not answer; see $RUN/mono.log" >&2; exit 1; }
echo "The site is running: open $URL"
echo "E-mails it sends are in $RUN/mail/new"
