#!/usr/bin/env bash
# ./site.sh       builds the site and serves it in the foreground on 127.0.0.1:${PORT:-8080}
# ./site.sh test  installs what is missing, builds, serves the site on loopback and runs the tests
set -euo pipefail
cd "$(dirname "$0")"
root=$(pwd)
PORT=${PORT:-8080}
run=$(mktemp -d)
trap 'kill $(cat $run/*.pid 2>/dev/null) 2>/dev/null || true' EXIT

serve() {
  cat > $run/nginx.conf <<CONF
daemon off; pid $run/nginx.pid; error_log $run/error.log;
events {}
http { access_log off; server { listen 127.0.0.1:$PORT; root $root/src;
  location / { include /etc/nginx/fastcgi_params; fastcgi_param PATH_INFO ""; fastcgi_index Default.aspx;
    fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name; fastcgi_pass 127.0.0.1:$((PORT + 1)); } } }
CONF
  MONO_IOMAP=all fastcgi-mono-server4 /applications=/:$root/src/ /socket=tcp:127.0.0.1:$((PORT + 1)) &
  echo $! > $run/fastcgi.pid
  nginx -c $run/nginx.conf
}

if [ "${1:-}" != test ]; then
  dotnet build src/LightSwitchApplication.vbproj
  serve
  exit
fi

missing=$(for p in mono-devel mono-fastcgi-server4 nginx-light; do dpkg -s $p >/dev/null 2>&1 || echo $p; done)
if [ -n "$missing" ]; then apt-get update && apt-get install -y $missing; fi
dotnet build tests/Tests.vbproj
serve &
curl -s -o $run/ready --retry 30 --retry-connrefused --retry-delay 1 http://127.0.0.1:$PORT/
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
SITE_URL=http://127.0.0.1:$PORT MONO_IOMAP=all mono $packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe tests/bin/Debug/net48/Tests.dll -noshadow
