#!/usr/bin/env bash
# Serves the five web apps with mono-fastcgi-server4 behind nginx on 127.0.0.1:8080, each at
# /<folder name>/. Ctrl-C (or TERM) stops both.
set -eu
root=$(cd "$(dirname "$0")" && pwd)
run=$(mktemp -d)
export MONO_IOMAP=all
apps=""
for dir in BarcodeNETWebExampleVB BarcodeNETHtmlExampleVB BarcodeNETHtmlExampleCS BarcodeNETImageServer BarcodeNETExampleCS; do
  apps="$apps,/$dir/:$root/$dir/"
done
cat > "$run/nginx.conf" <<CONF
worker_processes 1;
pid $run/nginx.pid;
error_log $run/error.log;
events {}
http {
  access_log off;
  client_body_temp_path $run; fastcgi_temp_path $run;
  server {
    listen 127.0.0.1:8080;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:9000;
    }
  }
}
CONF
fastcgi-mono-server4 /applications="${apps#,}" /socket=tcp:127.0.0.1:9000 >"$run/mono.log" 2>&1 &
mono=$!
nginx -c "$run/nginx.conf" -g 'daemon off;' &
web=$!
trap 'kill $mono $web 2>/dev/null; rm -rf "$run"' EXIT INT TERM
echo "Serving on http://localhost:8080/ (logs in $run)"
wait
