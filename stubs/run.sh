#!/usr/bin/env bash
# Installs what the program needs on this machine, starts the stand-ins (MariaDB as the cloud
# database, two snmpd printers on 127.0.0.1 and 127.0.0.2, Xvfb when there is no display) and
# builds. Then "test" runs the tests and "start" runs the program.
set -euo pipefail
cd "$(dirname "$0")/.."
state=/tmp/quavodor
mkdir -p "$state"

need=()
for package in mono-complete mariadb-server snmpd xvfb xauth sqlite3; do
    dpkg -s "$package" >/dev/null 2>&1 || need+=("$package")
done
if [ ${#need[@]} -gt 0 ]; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q "${need[@]}"
fi

# Cloud database stand-in; table names fold to lower case, as on a Windows server.
sock="$state/mysqld.sock"
if ! mariadb-admin --socket="$sock" ping >/dev/null 2>&1; then
    [ -d "$state/mysql" ] || mariadb-install-db --user=root --datadir="$state/mysql" >"$state/install-db.log" 2>&1
    mariadbd --user=root --datadir="$state/mysql" --socket="$sock" --pid-file="$state/mysqld.pid" \
        --bind-address=127.0.0.1 --port=3306 --skip-name-resolve --lower-case-table-names=1 \
        >"$state/mysqld.log" 2>&1 &
    for _ in $(seq 60); do
        mariadb-admin --socket="$sock" ping >/dev/null 2>&1 && break
        sleep 1
    done
fi
if ! mariadb --socket="$sock" -e "USE monitor_db" 2>/dev/null; then
    mariadb --socket="$sock" -e "CREATE DATABASE monitor_db;
        CREATE USER IF NOT EXISTS 'appuser'@'127.0.0.1' IDENTIFIED BY 'appuser';
        GRANT ALL ON monitor_db.* TO 'appuser'@'127.0.0.1';"
    mariadb --socket="$sock" monitor_db <stubs/cloud.sql
fi

# Printer stand-ins.
for n in 1 2; do
    if ! { [ -f "$state/snmpd$n.pid" ] && kill -0 "$(cat "$state/snmpd$n.pid")" 2>/dev/null; }; then
        mkdir -p "$state/snmp$n"
        MIBS= SNMP_PERSISTENT_DIR="$state/snmp$n" snmpd -C -c "stubs/printer$n.conf" -p "$state/snmpd$n.pid" \
            -Lf "$state/snmpd$n.log" "udp:127.0.0.$n:161"
    fi
done

# Forms need an X display: the tests always get their own Xvfb, the program one when there is none.
xvfb=(xvfb-run -a -s "-screen 0 1280x800x24")

case "${1:-}" in
    test)
        "${xvfb[@]}" dotnet test tests/QuavoDor.Tests/QuavoDor.Tests.vbproj --blame-hang-timeout 2min
        ;;
    start)
        dotnet build src/QuavoDor.vbproj -nologo -v q
        cd src/bin/Debug/net48
        [ -f pms.db ] || sqlite3 pms.db <pms.sql
        [ -n "${DISPLAY:-}" ] && xvfb=()
        exec "${xvfb[@]}" mono QuavoDor.exe
        ;;
    *)
        echo "usage: stubs/run.sh test|start" >&2
        exit 2
        ;;
esac
