#!/bin/bash
# Starts the web-service stand-ins on 127.0.0.1 (see README): distribution on 8081, reports
# catalogue on 8082. Each is served by stubs/ServidorWeb from its own folder.
# Then the printer: CUPS with Debian's virtual PDF printer (cups-pdf) as the default printer; each
# job it prints is a PDF in the printing user's ~/PDF.
set -euo pipefail
cd "$(dirname "$0")"
# The mailing page of the mail/SMS sends (stubs/EnviosMailsSms) on 8083.
for s in DistribucionSrv:8081 InformesSrv:8082 EnviosMailsSms:8083; do
  name=${s%%:*}; port=${s##*:}
  [ -f "$name/bin/ServidorWeb.exe" ] || dotnet build "$name/$name.vbproj" -nologo -v:q
  if ! (echo > /dev/tcp/127.0.0.1/$port) 2>/dev/null; then
    nohup mono "$name/bin/ServidorWeb.exe" "$name" "$port" > "/tmp/$name.log" 2>&1 &
  fi
done
for s in 8081 8082 8083; do
  for i in $(seq 1 50); do (echo > /dev/tcp/127.0.0.1/$s) 2>/dev/null && break; sleep 0.2; done
done
if command -v cupsd >/dev/null; then
  [ "$(lpstat -r 2>/dev/null)" = "scheduler is running" ] || cupsd
  for i in $(seq 1 50); do [ "$(lpstat -r 2>/dev/null)" = "scheduler is running" ] && break; sleep 0.2; done
  lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
  lpadmin -d PDF
fi
