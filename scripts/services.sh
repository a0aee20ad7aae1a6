#!/usr/bin/env bash
# Starts, on this machine, the services the program talks to (each on 127.0.0.1), so that the
# program and the tests reach them as they would reach the real ones:
#   - the host names fixed in the code are pointed at 127.0.0.1 in /etc/hosts;
#   - NTP: Debian's chrony, serving this machine's clock (NorriTix and document issuing ask it);
#   - SQL Server: the stand-in in stubs/SqlServer over a PostgreSQL cluster of the project's own; the
#     program's databases (Brirobex/db) are loaded on first use;
#   - the stand-ins in stubs/ and the Debian servers for the other services (see the sections below).
# Usage: scripts/services.sh        (idempotent: what already runs is left running)
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
state=${BRIROBEX_STATE:-/tmp/brirobex}
mkdir -p "$state"

# Host names that the code names, resolved to this machine.
hosts="pool.ntp.org time.nist.gov time.windows.com time.google.com time.apple.com time.cloudflare.com
time.facebook.com ntp1.net.berkeley.edu clock.isc.org time.esa.int"
for h in $hosts; do
  grep -qE "^127\.0\.0\.1[[:space:]]+$h\$" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts
done

# NTP server (chrony), answering from 127.0.0.1 with the local clock.
if ! pgrep -x chronyd >/dev/null; then
  cat > "$state/chrony.conf" <<CONF
local stratum 8
allow 127.0.0.1
bindaddress 127.0.0.1
pidfile $state/chronyd.pid
driftfile $state/chrony.drift
cmdport 0
CONF
  chronyd -x -f "$state/chrony.conf"
fi

# SQL Server stand-in, and the program's four databases, loaded when PostgreSQL doesn't hold them yet.
"$root/stubs/SqlServer/run.sh" >/dev/null
if ! runuser -u postgres -- /usr/lib/postgresql/15/bin/psql -h 127.0.0.1 -p "${SQLSTUB_PGPORT:-55432}" -U postgres -Atqc \
     "SELECT 1 FROM pg_database WHERE lower(datname) = 'newindustry'" postgres | grep -q 1; then
  db=$root/Brirobex/db
  for d in NewIndustryImages NewIndustryImages2018 NewIndustryDoc; do
    "$root/stubs/SqlServer/run.sh" --load $d "$db/$d.sql" >"$state/load-$d.log"
  done
  "$root/stubs/SqlServer/run.sh" --load NewIndustry "$db/NewIndustry.sql" "$db/NewIndustry.seed.sql" >"$state/load-NewIndustry.log"
fi

# ---------------------------------------------------------------------------------------------------
# The other outside services. Certificates: stubs/AtWebServices/certs (make-certs.sh); the local CA
# there is added to the system's and Mono's trust stores, so the clients trust the stand-ins' TLS.
#   servicos.portaldasfinancas.gov.pt:422 and :401  tax authority (stubs/AtWebServices, TLS + client cert)
#   freetsa.org:443 /tsr                            timestamp server (stubs/Tsa on :8318, behind nginx)
#   www.googleapis.com, oauth2.googleapis.com:443   Google sign-in and Drive (stubs/GoogleDrive on :8319, behind nginx)
#   smtp.brisavio.example:25                        mail (stubs/Smtp; messages in $state/mail/*.eml)
#   updates.brisavio.example:8080                   update files (nginx, basic auth; $state/updates)
#   ftp.brisavio.example:21                         FTP archive of signed receipts (ProFTPD; $state/ftp)
#   ec.europa.eu:80                                 EU VAT number check, VIES (stubs/Vies)
certs=$root/stubs/AtWebServices/certs
at_user=999999990/1 at_password=brirobex-at                                # CONFIGURACOES.SubUserAT / SubUserATpwd
google_client=brirobex.apps.googleusercontent.com google_secret=brirobex-drive-secret google_refresh=1//brirobex-refresh
update_user=brirobex update_password=atualizacoes                         # CONFIGURACOES.BD_updateUserName / BD_updatePassword (clear)
update_build=${BRIROBEX_UPDATE_BUILD:-build: 01.01.2027-00.00}             # build that the update file offers
mkdir -p "$state/log"
# The file server's share where the receipts' archive files copies (\\fileserver.example\Public\Temp\{XML,PDF},
# Pagamentos_Automaticos_ClientesNew.StoreFormMode.vb): with MONO_IOMAP=all a UNC path is read as /fileserver.example/...
mkdir -p /fileserver.example/Public/Temp/XML /fileserver.example/Public/Temp/PDF

for h in servicos.portaldasfinancas.gov.pt freetsa.org www.googleapis.com oauth2.googleapis.com \
         smtp.brisavio.example updates.brisavio.example ftp.brisavio.example ec.europa.eu; do
  grep -qE "^127\.0\.0\.1[[:space:]]+$h\$" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts
done

if ! cmp -s "$certs/ca.crt" /usr/local/share/ca-certificates/brirobex-local-ca.crt; then
  cp "$certs/ca.crt" /usr/local/share/ca-certificates/brirobex-local-ca.crt
  update-ca-certificates >/dev/null 2>&1
  cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null
fi

listening() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
wait_port() {
  for _ in $(seq 1 120); do listening "$1" && return 0; sleep 0.5; done
  echo "services.sh: nothing answers on port $1 (see $state/log)" >&2; return 1
}
# Builds and starts a stand-in (stubs/<name>) unless its port already answers.
stand_in() {
  local name=$1 port=$2; shift 2
  listening "$port" && return 0
  dotnet build "$root/stubs/$name/$name.csproj" -nologo -v:q --artifacts-path "$state/art" >"$state/log/$name.build" 2>&1 \
    || { cat "$state/log/$name.build" >&2; return 1; }
  local conf=""   # a stand-in's own OpenSSL settings, where it has them
  [ -f "$root/stubs/$name/openssl.cnf" ] && conf=$root/stubs/$name/openssl.cnf
  env ${conf:+OPENSSL_CONF=$conf} setsid nohup dotnet "$state/art/bin/$name/debug/$name.dll" "$@" >"$state/log/$name.log" 2>&1 < /dev/null &
}

stand_in AtWebServices 422 "$certs" "$at_user" "$at_password"
stand_in Tsa 8318 8318 "$root/stubs/Tsa" "$certs/ca.crt" "$state/tsa"
stand_in GoogleDrive 8319 8319 "$state/drive" "$google_client" "$google_secret" "$google_refresh"
stand_in Smtp 25 25 "$certs/server.crt" "$certs/server.key" "$state/mail"
stand_in Vies 80 80

# Update server: the build file and the changes file, behind basic authentication.
mkdir -p "$state/updates/UPDATES" "$state/nginx/tmp"
printf '%s|Brirobex Industry.exe|alteracoes.txt\n' "$update_build" > "$state/updates/UPDATES/brirobex.txt"
printf '%s\nAlterações desta versão.\n' "$update_build" > "$state/updates/UPDATES/alteracoes.txt"
printf '%s:%s\n' "$update_user" "$(openssl passwd -apr1 "$update_password")" > "$state/nginx/htpasswd"
if ! listening 443; then
  cat > "$state/nginx/nginx.conf" <<CONF
user root;
worker_processes 1;
pid $state/nginx/nginx.pid;
error_log $state/log/nginx.error.log;
events { worker_connections 64; }
http {
  access_log $state/log/nginx.access.log;
  client_body_temp_path $state/nginx/tmp/body;
  proxy_temp_path $state/nginx/tmp/proxy;
  fastcgi_temp_path $state/nginx/tmp/fastcgi;
  uwsgi_temp_path $state/nginx/tmp/uwsgi;
  scgi_temp_path $state/nginx/tmp/scgi;
  client_max_body_size 100m;
  server {
    listen 127.0.0.1:443 ssl;
    ssl_certificate $certs/server.crt;
    ssl_certificate_key $certs/server.key;
    location = /tsr { proxy_pass http://127.0.0.1:8318; }
    location / { proxy_pass http://127.0.0.1:8319; proxy_set_header Host \$host; }
  }
  server {
    listen 127.0.0.1:8080;
    root $state/updates;
    auth_basic "Brirobex";
    auth_basic_user_file $state/nginx/htpasswd;
  }
}
CONF
  nginx -c "$state/nginx/nginx.conf"
fi

# FTP server with the user the program names (Pagamentos_Automaticos_ClientesNew.StoreFormMode.vb). ProFTPD, because
# the program takes a failed NLST as "folder missing" and then makes it: ProFTPD refuses NLST of a missing
# folder (450) and lists an empty one.
if ! listening 21; then
  id ftpuser >/dev/null 2>&1 || useradd -M -d "$state/ftp" -s /usr/sbin/nologin ftpuser
  echo 'ftpuser:<FTP_PASSWORD>' | chpasswd
  mkdir -p "$state/ftp/FE/Doc/BrisaVio/XML" "$state/ftp/FE/Doc/BrisaVio/PDF"
  chown -R ftpuser "$state/ftp/FE"
  cat > "$state/proftpd.conf" <<CONF
ServerName "Brirobex FTP"
ServerType standalone
DefaultAddress 127.0.0.1
SocketBindTight on
Port 21
UseIPv6 off
PidFile $state/proftpd.pid
ScoreboardFile $state/proftpd.scoreboard
DelayTable none
WtmpLog off
AuthOrder mod_auth_unix.c
RequireValidShell off
DefaultRoot $state/ftp
PassivePorts 30000 30100
Umask 022
AllowOverwrite on
SystemLog $state/log/proftpd.log
TransferLog $state/log/proftpd.xfer.log
CONF
  proftpd -c "$state/proftpd.conf"
fi

for port in 422 401 8318 8319 25 80 443 8080 21; do wait_port $port; done
