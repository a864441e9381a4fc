#!/usr/bin/env bash
# Starts the program: PostgreSQL, the SQL Server stand-in, the controller stand-in,
# fastcgi-mono-server4 and nginx; prints the address of the login page.
# Build first (test.sh does): dotnet build AccessControl.slnx
# DATABASE_NAME names the PostgreSQL database behind the stand-in (default accesscontrol).
set -eu
top=$(cd "$(dirname "$0")" && pwd)
run="$top/.run"; mkdir -p "$run/tmp"
cd "$top"
export MONO_IOMAP=all
# Mono keeps 100 web config sections by default; the site needs more, and evicting them mid-run has
# gone with a failed request in the host
export MONO_ASPNET_WEBCONFIG_CACHESIZE=1000
wait_port() { for _ in $(seq 1 120); do (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null && return 0; sleep 0.5; done; echo "port $1 did not open"; exit 1; }
# stops the server this script started before, by the pid file it keeps under .run/
stop() { [ -f "$run/$1.pid" ] && kill "$(cat "$run/$1.pid")" 2>/dev/null && sleep 1 || true; }

service postgresql start >/dev/null
su postgres -c "psql -q -c \"ALTER USER postgres PASSWORD 'postgres'\"" >/dev/null

stop sqlserver
PG_CONNECTION="Host=127.0.0.1;Port=5432;Username=postgres;Password=postgres;Database=${DATABASE_NAME:-accesscontrol}" nohup dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll > "$run/sqlserver.log" 2>&1 &
echo $! > "$run/sqlserver.pid"
wait_port 1433
stop controller
nohup dotnet stubs/Controller/bin/Debug/net10.0/Controller.dll > "$run/controller.log" 2>&1 &
echo $! > "$run/controller.pid"

stop fastcgi
nohup fastcgi-mono-server4 /applications=/:"$top/site/" /socket=tcp:127.0.0.1:9000 > "$run/fastcgi.log" 2>&1 &
echo $! > "$run/fastcgi.pid"
wait_port 9000
stop nginx
sed "s|@TOP@|$top|g" "$top/nginx.conf" > "$run/nginx.conf"
nginx -c "$run/nginx.conf"
wait_port 8080
echo "http://127.0.0.1:8080/Login.aspx"
