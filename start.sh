#!/usr/bin/env bash
# Starts the program: PostgreSQL, the SQL Server stand-in, the controller stand-in,
# fastcgi-mono-server4 and nginx; prints the address of the login page.
# Build first (test.sh does): dotnet build AccessControl.slnx
set -eu
top=$(cd "$(dirname "$0")" && pwd)
run="$top/.run"; mkdir -p "$run/tmp"
export MONO_IOMAP=all
wait_port() { for _ in $(seq 1 120); do (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null && return 0; sleep 0.5; done; echo "port $1 did not open"; exit 1; }

service postgresql start >/dev/null
su postgres -c "psql -q -c \"ALTER USER postgres PASSWORD 'postgres'\"" >/dev/null

pkill -f 'stubs/SqlServer/bin' 2>/dev/null || true
(cd "$top" && PG_CONNECTION="Host=127.0.0.1;Port=5432;Username=postgres;Password=postgres;Database=accesscontrol" nohup dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll > "$run/sqlserver.log" 2>&1 &)
wait_port 1433
pkill -f 'stubs/Controller/bin' 2>/dev/null || true
(cd "$top" && nohup dotnet stubs/Controller/bin/Debug/net10.0/Controller.dll > "$run/controller.log" 2>&1 &)

pkill -f fastcgi-mono-server4 2>/dev/null || true
nohup fastcgi-mono-server4 /applications=/:"$top/site/" /socket=tcp:127.0.0.1:9000 > "$run/fastcgi.log" 2>&1 &
wait_port 9000
[ -f "$run/nginx.pid" ] && kill "$(cat "$run/nginx.pid")" 2>/dev/null && sleep 1 || true
sed "s|@TOP@|$top|g" "$top/nginx.conf" > "$run/nginx.conf"
nginx -c "$run/nginx.conf"
wait_port 8080
echo "http://127.0.0.1:8080/Login.aspx"
