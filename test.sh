#!/usr/bin/env bash
# Installs what is missing, builds, starts the program and runs the tests.
set -eu
top=$(cd "$(dirname "$0")" && pwd)
need=""
for p in mono-complete mono-fastcgi-server4 nginx-light postgresql xvfb libgdiplus poppler-utils; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
cd "$top"
dotnet build AccessControl.slnx -v q -nologo -clp:ErrorsOnly
# the tests run on a database of their own; ./start.sh alone starts on the user's
export DATABASE_NAME=accesscontrol_test
./start.sh
dotnet test tests/Tests.vbproj -nologo -v q --logger "console;verbosity=minimal"
