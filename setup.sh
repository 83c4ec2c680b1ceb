#!/bin/bash
# Installs and starts what the Bin Card needs (Mono, MariaDB, Xvfb with a window manager), loads the schema into the
# database named as $1 (bincard), with the user bincard, and builds the program.
set -e
cd "$(dirname "$0")"
DB=${1:-bincard}
if ! command -v mono >/dev/null || ! command -v mariadbd >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v openbox >/dev/null; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete mariadb-server xvfb openbox >/dev/null
fi
if ! mariadb -e 'select 1' >/dev/null 2>&1; then
    mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
    (mysqld_safe >/dev/null 2>&1 &)
    for i in $(seq 60); do mariadb -e 'select 1' >/dev/null 2>&1 && break; sleep 1; done
fi
mariadb -e "CREATE DATABASE IF NOT EXISTS $DB; CREATE USER IF NOT EXISTS 'bincard'@'localhost' IDENTIFIED BY 'bincard'; GRANT ALL ON $DB.* TO 'bincard'@'localhost';"
mariadb "$DB" < src/schema.sql
dotnet build src -c Release -v q -nologo -clp:ErrorsOnly
