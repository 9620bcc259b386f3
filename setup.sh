#!/bin/sh
# One-time setup of this machine: packages, MariaDB with the database and both schemas, and the
# settings that point the update check's fixed names at this machine.
set -e
cd "$(dirname "$0")"
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete xvfb xdotool mariadb-server
service mariadb start
mysql -e "CREATE DATABASE IF NOT EXISTS crnav CHARACTER SET utf8mb4; CREATE USER IF NOT EXISTS 'crnav'@'localhost' IDENTIFIED BY 'crnav'; GRANT ALL ON crnav.* TO 'crnav'@'localhost';"
mysql crnav < src/schema.sql
mysql crnav < stubs/schema.sql
grep -q "updates.example" /etc/hosts || echo "127.0.0.1 updates.example www.google.com" >> /etc/hosts
# The update check first probes www.google.com:80: a listener on 127.0.0.1:80 answers it.
ss -ltn | grep -q "127.0.0.1:80 " || setsid python3 -m http.server 80 --bind 127.0.0.1 --directory /tmp > /dev/null 2>&1 < /dev/null &
