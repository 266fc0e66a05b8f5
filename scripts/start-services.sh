#!/bin/bash
# Starts what the programs and the tests need: the code's host names on this machine, Kerberos
# sign-in, the browser stand-in, and the SQL Server stand-in (data in .sqldata/).
set -euo pipefail
cd "$(dirname "$0")/.."
grep -q "dbhost.example" /etc/hosts || echo "127.0.0.1 web-server WEB-SERVER dbhost.example REMOTE-SERVER DEVBOX-01" >> /etc/hosts
bash scripts/kerberos.sh
for name in xdg-open IExplore.exe; do ln -sf "$PWD/stubs/Browser/browser" "/usr/local/bin/$name"; done
listening() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
if ! listening 1433; then
  exe=stubs/SqlServer/bin/Debug/net48/SqlServer.exe
  [ -f $exe ] || dotnet build stubs/SqlServer/SqlServer.csproj >/dev/null
  nohup mono $exe .sqldata database > .sqldata.log 2>&1 &
  for i in $(seq 50); do listening 1433 && break; sleep 0.2; done
fi
# The web host: nginx on port 80 in front of fastcgi-mono-server4, from .webhost/ as working folder,
# where 006's C:\\Horoscope.xml is C:/Horoscope.xml under MONO_IOMAP=all.
if ! listening 9000; then
  mkdir -p ".webhost/C:"
  ln -sf "$PWD/006_MobileHoroscope/src/Horoscope.xml" ".webhost/C:/Horoscope.xml"
  apps="/slnAuthenticationService:$PWD/008_slnAuthenticationService/src,/slnWAEntityModify:$PWD/010_slnWAEntityModify/src"
  apps="$apps,/Validation:$PWD/011_Validation/src,/MobileHoroscope:$PWD/006_MobileHoroscope/src"
  (cd .webhost && MONO_IOMAP=all nohup fastcgi-mono-server4 --applications="$apps" --socket=tcp:127.0.0.1:9000 > ../.webhost.log 2>&1 &)
  for i in $(seq 50); do listening 9000 && break; sleep 0.2; done
fi
rm -f /etc/nginx/sites-enabled/default
ln -sf "$PWD/web/nginx.conf" /etc/nginx/sites-enabled/enterprise
if pgrep -x nginx >/dev/null; then nginx -s reload; else nginx; fi
