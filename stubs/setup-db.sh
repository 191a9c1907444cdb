#!/bin/sh
# Starts MariaDB if needed and makes the database missedsales.
set -e
cd "$(dirname "$0")"
mysqladmin ping >/dev/null 2>&1 || service mariadb start
mysql -e "CREATE DATABASE IF NOT EXISTS missedsales;
  CREATE USER IF NOT EXISTS missedsales@localhost IDENTIFIED BY 'missedsales';
  GRANT ALL ON missedsales.* TO missedsales@localhost"
cat ../src/MissedSale.sql Article.sql | mysql missedsales
