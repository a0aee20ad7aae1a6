#!/usr/bin/env bash
# Starts the program with its stand-ins: builds it, starts the services it talks to on this machine
# (scripts/services.sh: PostgreSQL and the SQL Server stand-in with the program's databases, NTP, mail,
# the tax authority, timestamps, updates, FTP, Google Drive), then runs it under Mono, on the display or,
# where there is none, under Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Brirobex/src/Brirobex.vbproj -nologo -v:q
scripts/services.sh
cd Brirobex/src/bin/Debug/net48
export MONO_IOMAP=all LANG=pt_PT.UTF-8
# The receipts' archive writes to D:\Temp: Mono's FileStream reads its backslashes as "/" and File.Exists does
# not, so the folder stands under both names, in the program's folder.
mkdir -p 'D:/Temp'
ln -sfn 'D:/Temp' 'D:\Temp'
if [ -n "${DISPLAY:-}" ]; then
  exec mono "Brirobex Industry.exe"
else
  exec xvfb-run -a mono "Brirobex Industry.exe"
fi
