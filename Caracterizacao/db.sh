#!/usr/bin/env bash
# Starts MariaDB when it is not running and creates the example's and the tests' databases from
# schema.sql (run as root, or as a user MariaDB lets in through its socket).
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
if ! mysqladmin ping >/dev/null 2>&1; then
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
  (mysqld_safe >/tmp/mysqld.log 2>&1 &)
  for _ in $(seq 60); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
fi
for db in caracterizacao caracterizacao_testes; do
  mysql -e "CREATE DATABASE IF NOT EXISTS $db CHARACTER SET utf8mb4;
            CREATE USER IF NOT EXISTS 'caracterizacao'@'localhost' IDENTIFIED BY 'caracterizacao';
            GRANT ALL ON $db.* TO 'caracterizacao'@'localhost';"
  mysql "$db" < "$here/schema.sql"
done
