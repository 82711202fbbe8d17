#!/usr/bin/env bash
# Installs what is missing, builds, starts PostgreSQL, then serves the release screen through Mono's
# FastCGI server behind nginx on 127.0.0.1 until Ctrl+C, which stops both.
set -euo pipefail
cd "$(dirname "$0")/.."
port=${PORT:-8080}
fastcgi_port=9000
bash scripts/install.sh
dotnet build src/App.vbproj
bash scripts/db.sh
run=$PWD/run
mkdir -p "$run"
pids=()
trap 'kill "${pids[@]}" 2>/dev/null; wait' EXIT
trap 'exit 130' INT TERM
fastcgi-mono-server4 /applications=/:"$PWD/src/" /socket=tcp:127.0.0.1:$fastcgi_port >"$run/fastcgi.log" 2>&1 &
pids+=($!)
cat >"$run/nginx.conf" <<CONF
daemon off;
user root;
worker_processes 1;
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
    access_log $run/nginx-access.log;
    client_body_temp_path $run/client_body;
    proxy_temp_path $run/proxy;
    fastcgi_temp_path $run/fastcgi;
    server {
        listen 127.0.0.1:$port;
        root $PWD/src;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$fastcgi_port;
        }
    }
}
CONF
nginx -p "$run" -e "$run/nginx-error.log" -c "$run/nginx.conf" &
pids+=($!)
echo "The release screen: http://127.0.0.1:$port/MRD/MRDReleasePatient.aspx (Ctrl+C stops it)"
wait -n
