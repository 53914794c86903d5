#!/bin/bash
# Starts MariaDB, loads the program's databases and writes the ODBC DSNs (run as root).
set -e
cd "$(dirname "$0")/.."
service mariadb start >/dev/null
mysql -e "CREATE USER IF NOT EXISTS 'rf'@'localhost' IDENTIFIED BY 'rf'; GRANT ALL ON *.* TO 'rf'@'localhost'; FLUSH PRIVILEGES;"
mysql -e "DROP DATABASE IF EXISTS rfreader"
mysql < db/rfreader.sql
cat > /etc/odbc.ini <<INI
[rfreader]
Driver=MariaDB Unicode
Server=localhost
Socket=/run/mysqld/mysqld.sock
Database=rfreader
User=rf
Password=rf
Charset=utf8mb4
INI
