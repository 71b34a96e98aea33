#!/bin/sh
# Brings up what stands in for SQL Server here: installs what is missing from Debian's packages
# (mono-complete, xvfb, mariadb-server), starts MariaDB, creates the database and its user, and loads
# the schemas of stubs/, src/ and example/.
set -e
cd "$(dirname "$0")/.."
sudo=$([ "$(id -u)" = 0 ] || echo sudo)
missing=""
for package in mono-complete xvfb xauth mariadb-server; do
    dpkg -s $package >/dev/null 2>&1 || missing="$missing $package"
done
if [ -n "$missing" ]; then
    $sudo apt-get update
    $sudo env DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends $missing
fi
$sudo mysqladmin ping >/dev/null 2>&1 || $sudo service mariadb start
$sudo mysql -e "CREATE DATABASE IF NOT EXISTS dorderex;
    CREATE USER IF NOT EXISTS 'dorderex'@'localhost' IDENTIFIED BY 'dorderex';
    GRANT ALL ON dorderex.* TO 'dorderex'@'localhost';"
for schema in stubs/schema.sql src/*.sql example/*.sql; do
    [ ! -f "$schema" ] || $sudo mysql dorderex < "$schema"
done
