#!/bin/bash
# Installs what the program needs on Debian, starts MariaDB and CUPS (with the PDF printer),
# loads the program's databases and writes the ODBC DSNs. Run as root.
set -e
cd "$(dirname "$0")/.."
PACKAGES="mono-complete xvfb mariadb-server unixodbc odbc-mariadb cups printer-driver-cups-pdf poppler-utils fonts-arphic-uming socat libopencc1.1 libopencc-data gcc locales"
if ! dpkg -s $PACKAGES >/dev/null 2>&1; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $PACKAGES >/dev/null
fi
which dotnet >/dev/null || { echo "the .NET SDK is needed to build"; exit 1; }
service mariadb start >/dev/null
service cups start >/dev/null
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E 2>/dev/null
lpadmin -d PDF
mkdir -p ~/PDF
# The program runs under the branch PC's regional settings, zh-TW (start.sh, tests/run.sh).
locale -a | grep -qi '^zh_TW.utf8$' || localedef -i zh_TW -f UTF-8 zh_TW.UTF-8
# Mono draws no Chinese in a font that lacks it; the screens use Arial and 新細明體 (PMingLiU).
cat > /etc/fonts/local.conf <<FC
<?xml version="1.0"?>
<fontconfig>
  <alias binding="same"><family>Arial</family><prefer><family>AR PL UMing TW</family></prefer></alias>
  <alias binding="same"><family>新細明體</family><prefer><family>AR PL UMing TW</family></prefer></alias>
  <alias binding="same"><family>PMingLiU</family><prefer><family>AR PL UMing TW</family></prefer></alias>
</fontconfig>
FC
mysql -e "CREATE USER IF NOT EXISTS 'rf'@'localhost' IDENTIFIED BY 'rf'; GRANT ALL ON *.* TO 'rf'@'localhost'; FLUSH PRIVILEGES;"
# The code writes empty text boxes into integer columns, as the MySQL it was written for allowed.
mysql -e "SET GLOBAL sql_mode='NO_ENGINE_SUBSTITUTION'"
mysql -e "DROP DATABASE IF EXISTS rfreader"
mysql < db/rfreader.sql
mysql < stubs/wingift.sql
mysql < stubs/pcoin.sql
# The head office's SQL Server databases intranet and intranet2 (stubs/headoffice.sql), reached by
# the program as Driver={SQL Server};Server=<misip>;Uid=<misid>;Pwd=<mispw> (system row).
mysql < stubs/headoffice.sql
mysql -e "CREATE USER IF NOT EXISTS 'intramgr'@'localhost' IDENTIFIED BY 'intramgr'; GRANT ALL ON intranet.* TO 'intramgr'@'localhost'; GRANT ALL ON intranet2.* TO 'intramgr'@'localhost'; FLUSH PRIVILEGES;"
grep -q '^\[SQL Server\]' /etc/odbcinst.ini || printf '\n[SQL Server]\nDriver=libmaodbc.so\nDescription=MariaDB Connector/ODBC in place of SQL Server (head-office stand-in)\nThreading=0\n' >> /etc/odbcinst.ini
cat > /etc/odbc.ini <<INI
[rfreader]
Driver=MariaDB Unicode
Server=localhost
Socket=/run/mysqld/mysqld.sock
Database=rfreader
User=rf
Password=rf
Charset=utf8mb4

[WINGIFT]
Driver=MariaDB Unicode
Server=localhost
Socket=/run/mysqld/mysqld.sock
Database=wingift
User=rf
Password=rf
Charset=utf8mb4

[PCOIN]
Driver=MariaDB Unicode
Server=localhost
Socket=/run/mysqld/mysqld.sock
Database=pcoin
User=rf
Password=rf
Charset=utf8mb4
INI
