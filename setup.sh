#!/bin/sh
# One-time setup of this machine: packages, MariaDB with the database and its schemas, name settings.
set -e
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete xvfb xdotool mariadb-server
service mariadb start
mysql -e "CREATE DATABASE IF NOT EXISTS crnav CHARACTER SET utf8mb4; CREATE USER IF NOT EXISTS 'crnav'@'localhost' IDENTIFIED BY 'crnav'; GRANT ALL ON crnav.* TO 'crnav'@'localhost';"
mysql crnav < "$(dirname "$0")/src/schema.sql"
mysql crnav < "$(dirname "$0")/stubs/schema.sql"
