#!/usr/bin/env bash
# Builds the program, its tests and the SMTP stand-in, then runs the tests in a network namespace
# of their own, with MariaDB, the SMTP stand-in and Xvfb started inside it. The last line it
# prints is "N passed, N failed". Needs dotnet, mono-complete, xvfb and mariadb-server (.ci/run).
set -eu
cd "$(dirname "$0")/.."
if [ "${1:-}" != --inside ]; then
    dotnet build tests/PingMonitorApp.Tests.vbproj -nologo -v q -clp:ErrorsOnly
    dotnet build stubs/SmtpStandIn/SmtpStandIn.vbproj -nologo -v q -clp:ErrorsOnly
    exec unshare --net bash tests/run.sh --inside
fi

ip link set lo up
work=$(mktemp -d)
mkdir "$work/tmp" "$work/home"
export TMPDIR="$work/tmp"
trap 'kill $(jobs -p) 2>/dev/null; wait 2>/dev/null; rm -rf "$work"' EXIT

mariadb-install-db --user=root --datadir="$work/db" >/dev/null
mariadbd --user=root --datadir="$work/db" --socket="$work/db.sock" --bind-address=127.0.0.1 --port=3306 \
    --skip-log-error >"$work/mariadb.log" 2>&1 &
export SMTP_STANDIN_FOLDER="$work/mail"
dotnet stubs/SmtpStandIn/bin/Debug/net10.0/SmtpStandIn.dll 2525 alertas@example.com clave-de-prueba "$SMTP_STANDIN_FOLDER" >"$work/smtp.log" 2>&1 &
for i in $(seq 120); do
    mariadb-admin --socket="$work/db.sock" ping >/dev/null 2>&1 && (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null && break
    sleep 0.5
done
mariadb --socket="$work/db.sock" -u root <<'SQL'
CREATE DATABASE pingmonitor;
CREATE USER 'pingmonitor'@'localhost' IDENTIFIED BY 'pingmonitor';
CREATE USER 'pingmonitor'@'127.0.0.1' IDENTIFIED BY 'pingmonitor';
GRANT ALL ON pingmonitor.* TO 'pingmonitor'@'localhost', 'pingmonitor'@'127.0.0.1';
SQL
mariadb --socket="$work/db.sock" -u root pingmonitor < src/schema.sql

runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# A home of its own: Mono keeps the file dialogs' last folder there.
HOME="$work/home" timeout 1200 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/PingMonitorApp.Tests.dll \
    -xml "$work/results.xml" -noshadow || true
passed=$(grep -o -m1 'passed="[0-9]*"' "$work/results.xml" 2>/dev/null | tr -dc 0-9 || true)
failed=$(grep -o -m1 'failed="[0-9]*"' "$work/results.xml" 2>/dev/null | tr -dc 0-9 || true)
echo "${passed:-0} passed, ${failed:-1} failed"
[ "${failed:-1}" = 0 ] && [ "${passed:-0}" -gt 0 ]
