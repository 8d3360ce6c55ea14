#!/bin/bash
# Starts or stops the stand-in for the HRD web service: fastcgi-mono-server4 serving this folder,
# behind nginx on http://localhost:50996. Temp and log files go to $RUN, outside the tree.
# Usage: service.sh start|stop|running
DIR=$(cd "$(dirname "$0")" && pwd)
RUN=${TMPDIR:-/tmp}/wsSalsummary-stand-in
URL=http://localhost:50996/webservice/wsSalsummary.asmx
answers() { curl -sf "$URL?wsdl" -o /dev/null; }

case "$1" in
start)
    answers && exit 0
    mkdir -p "$RUN"
    cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx.log;
events {}
http {
    access_log off;
    client_body_temp_path $RUN/body;
    fastcgi_temp_path $RUN/fastcgi;
    proxy_temp_path $RUN/proxy;
    uwsgi_temp_path $RUN/uwsgi;
    scgi_temp_path $RUN/scgi;
    server {
        listen 127.0.0.1:50996;
        root $DIR;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:50997;
        }
    }
}
CONF
    fastcgi-mono-server4 /applications=/:"$DIR"/ /socket=tcp:127.0.0.1:50997 > "$RUN/fastcgi.log" 2>&1 &
    echo $! > "$RUN/fastcgi.pid"
    nginx -e "$RUN/nginx.log" -c "$RUN/nginx.conf" -p "$RUN" || exit 1
    for i in $(seq 120); do
        answers && exit 0
        sleep 1
    done
    echo "The wsSalsummary stand-in does not answer; see $RUN" >&2
    exit 1;;
stop)
    [ -f "$RUN/nginx.pid" ] && nginx -e "$RUN/nginx.log" -c "$RUN/nginx.conf" -p "$RUN" -s stop
    [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null
    rm -f "$RUN/fastcgi.pid"
    exit 0;;
running)
    answers;;
*)
    echo "usage: $0 start|stop|running" >&2
    exit 2;;
esac
