#!/usr/bin/env bash
# bash run.sh test:  installs what is missing, builds the site and its tests, starts the site and runs the tests.
# bash run.sh start: the same up to the site, then serves http://127.0.0.1:8080/PF/PFeedBackGeneration.aspx until stopped.
# PostgreSQL on 127.0.0.1:55432, Mono's FastCGI server on 127.0.0.1:9000 and nginx on 127.0.0.1:8080; their files in /tmp/pfeedback.
set -euo pipefail
cd "$(dirname "$0")"
root=$PWD run=/tmp/pfeedback pgport=55432

packages="mono-runtime mono-fastcgi-server4 nginx postgresql binutils-mingw-w64-x86-64"
if ! dpkg -s $packages >/dev/null 2>&1; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends $packages
fi
dotnet build src/App.vbproj

# A new database from src/App_Data/schema.sql each time.
[ -f $run/nginx.pid ] && nginx -c $run/nginx.conf -s stop 2>/dev/null || true
pkill -f 'fastcgi-mono-server4.exe /applications=/:' || true
pgbin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
[ -d $run/db ] && su postgres -c "$pgbin/pg_ctl -D $run/db -m fast stop" 2>/dev/null || true
rm -rf $run && mkdir -p $run && chown postgres $run
su postgres -c "$pgbin/initdb -D $run/db -A trust -U postgres" >/dev/null
su postgres -c "$pgbin/pg_ctl -D $run/db -o '-p $pgport -h 127.0.0.1 -k $run' -l $run/db.log -w start"
psql -h 127.0.0.1 -p $pgport -U postgres -q -c 'CREATE DATABASE pf'
psql -h 127.0.0.1 -p $pgport -U postgres -q -d pf -v ON_ERROR_STOP=1 -f src/App_Data/schema.sql

fastcgi-mono-server4 /applications=/:$root/src/ /socket=tcp:127.0.0.1:9000 >$run/fastcgi.log 2>&1 &
cat >$run/nginx.conf <<EOF
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
  access_log off;
  server {
    listen 127.0.0.1:8080;
    root $root/src;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:9000;
    }
  }
}
EOF
nginx -c $run/nginx.conf
for i in $(seq 60); do curl -sf -o /dev/null http://127.0.0.1:8080/Login.aspx && break; sleep 1; done

if [ "${1:-}" = start ]; then
  echo "Serving http://127.0.0.1:8080/PF/PFeedBackGeneration.aspx (sign in at /Login.aspx); Ctrl-C stops."
  wait
else
  dotnet build tests/PF.Tests.vbproj
  mono ${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net462/xunit.console.exe tests/bin/PF.Tests.dll -noshadow |
    tee $run/tests.log || true
  # The plain closing line, N passed, N failed; the run fails when a test failed or none ran.
  sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1 \2 \3/p' $run/tests.log |
    awk '{ t = $1; f = $2 + $3; print "tests: " t - f " passed, " f " failed" } END { exit (t == 0 || f > 0) }'
fi
