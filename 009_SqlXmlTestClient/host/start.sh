#!/bin/bash
# Starts the site in the background: Mono's ASP.NET FastCGI backend for 009_SqlXmlTestClient/src
# on 127.0.0.1:9090 and nginx (nginx.conf) on 127.0.0.1:8090 in front of it; waits until a page
# answers, then prints both process ids.
set -e
host="$(cd "$(dirname "$0")" && pwd)"
mkdir -p /tmp/sqlxmltestclient-nginx
fastcgi-mono-server4 /applications=/:"$host/../src" /socket=tcp:127.0.0.1:9090 >/tmp/sqlxmltestclient-fastcgi.log 2>&1 &
fastcgi=$!
nginx -c "$host/nginx.conf" >/tmp/sqlxmltestclient-nginx.log 2>&1 &
web=$!
for i in $(seq 1 150); do
  if curl -sf -o /dev/null http://127.0.0.1:8090/WebForm1.aspx; then echo $fastcgi $web; exit 0; fi
  sleep 0.2
done
echo "the site did not start" >&2
kill $fastcgi $web
exit 1
