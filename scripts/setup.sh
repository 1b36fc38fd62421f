#!/bin/bash
# Installs what is missing (Mono, Xvfb, MariaDB, fonts, imagemagick, evilwm), starts MariaDB when none
# runs (its process id added to $LORLETIA_PIDS, default /tmp/lorletia-stubs/pids), creates the DB user
# lorletia/lorletia and the database lorletia with its schema (src/sql/schema.sql).
set -e
cd "$(dirname "$0")/.."
SUDO=""; [ "$(id -u)" -ne 0 ] && SUDO=sudo
PIDS=${LORLETIA_PIDS:-/tmp/lorletia-stubs/pids}; mkdir -p /tmp/lorletia-stubs
need=""
command -v mono >/dev/null || need="$need mono-devel"
command -v xvfb-run >/dev/null || need="$need xvfb"
command -v mysqld_safe >/dev/null || need="$need mariadb-server"
[ -d /usr/share/fonts/truetype/dejavu ] || need="$need fonts-dejavu-core"
command -v import >/dev/null || need="$need imagemagick"
command -v evilwm >/dev/null || need="$need evilwm"
if [ -n "$need" ]; then
  # Into a log: a service that the install starts then writes there, not into the caller's output.
  { $SUDO apt-get update && DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y $need; } </dev/null >/tmp/lorletia-apt.log 2>&1 \
    || { tail -20 /tmp/lorletia-apt.log; exit 1; }
  # A MariaDB that the install itself started is this run's too.
  case "$need" in *mariadb-server*) $SUDO cat /run/mysqld/mysqld.pid >>"$PIDS" 2>/dev/null || true;; esac
fi
command -v dotnet >/dev/null || { echo "The .NET SDK (dotnet) is needed to build: https://learn.microsoft.com/dotnet/core/install/linux-debian"; exit 1; }

if ! mysqladmin ping -h127.0.0.1 --silent 2>/dev/null && ! $SUDO mysqladmin ping --silent 2>/dev/null; then
  [ -d /var/lib/mysql/mysql ] || $SUDO mariadb-install-db --user=mysql --datadir=/var/lib/mysql >/dev/null
  $SUDO mkdir -p /run/mysqld && $SUDO chown mysql:mysql /run/mysqld
  ($SUDO mariadbd --user=mysql --bind-address=127.0.0.1 >/tmp/lorletia-stubs/mariadb.log 2>&1 & echo $! >>"$PIDS")
  for i in $(seq 60); do $SUDO mysqladmin ping --silent 2>/dev/null && break; sleep 1; done
fi
$SUDO mysql -uroot -e "CREATE USER IF NOT EXISTS 'lorletia'@'localhost' IDENTIFIED BY 'lorletia';
  CREATE USER IF NOT EXISTS 'lorletia'@'127.0.0.1' IDENTIFIED BY 'lorletia';
  GRANT ALL PRIVILEGES ON *.* TO 'lorletia'@'localhost'; GRANT ALL PRIVILEGES ON *.* TO 'lorletia'@'127.0.0.1';"
# The schema only adds what is missing (IF NOT EXISTS), so an older database gets the new tables and columns too.
mysql -ulorletia -plorletia -h127.0.0.1 -e "CREATE DATABASE IF NOT EXISTS lorletia CHARACTER SET utf8mb4"
mysql -ulorletia -plorletia -h127.0.0.1 lorletia < src/sql/schema.sql
