#!/usr/bin/env bash
# Starts MariaDB when it isn't running and loads src/sqldump.sql into the database that
# stubs/cqval.ini names, for the user it names; cqval is the password whose cipher the ini holds.
set -e
cd "$(dirname "$0")/.."
ini() { sed -n "s/^$1=//p" stubs/cqval.ini | tr -d '\r'; }
db=$(ini Database); user=$(ini User)
pgrep -x mariadbd >/dev/null || pgrep -x mysqld >/dev/null || service mariadb start
for host in localhost 127.0.0.1; do
  mysql -e "CREATE USER IF NOT EXISTS '$user'@'$host' IDENTIFIED BY 'cqval'; GRANT ALL ON \`$db\`.* TO '$user'@'$host';"
done
mysql -e "CREATE DATABASE IF NOT EXISTS \`$db\`"
mysql "$db" < src/sqldump.sql
