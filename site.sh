#!/usr/bin/env bash
# Builds the site and serves it on 127.0.0.1 with nginx in front of fastcgi-mono-server4.
#   ./site.sh        serves in the foreground until Ctrl-C
#   ./site.sh test   serves in the background, runs the tests, stops and exits with their status
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
export SITE_URL=http://127.0.0.1:$PORT
dotnet build src/App.vbproj

run=$(mktemp -d)
cat > "$run/nginx.conf" <<CONF
daemon off;
pid $run/nginx.pid;
error_log stderr;
events {}
http {
  access_log off;
  client_body_temp_path $run/body;
  fastcgi_temp_path $run/fastcgi;
  proxy_temp_path $run/proxy;
  uwsgi_temp_path $run/uwsgi;
  scgi_temp_path $run/scgi;
  server {
    listen 127.0.0.1:$PORT;
    root $PWD/src;
    location ~* ^/(App_Data|bin)/ { return 404; }
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
      fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
    }
  }
}
CONF

fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:$FASTCGI_PORT &
pids=$!
nginx -c "$run/nginx.conf" -p "$run" &
pids="$pids $!"
trap 'kill $pids 2>/dev/null; wait; rm -rf "$run"' EXIT

if [ "$1" != test ]; then
  echo "Serving $SITE_URL/admin/users/importsuccess.aspx?Successes=3"
  wait
  exit
fi
for i in $(seq 60); do
  [ "$(curl -s -o /dev/null -w '%{http_code}' "$SITE_URL/")" = 401 ] && break
  sleep 1
done
set +e
dotnet test tests/Tests.vbproj
