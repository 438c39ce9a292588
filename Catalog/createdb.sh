#!/bin/sh
# Creates the MariaDB database (default: catalog) and its user from Settings' defaults, then the schema.
db=${1:-catalog}
mysql -uroot -e "CREATE DATABASE IF NOT EXISTS $db CHARACTER SET utf8mb4; CREATE USER IF NOT EXISTS 'catalog'@'localhost' IDENTIFIED BY 'catalog'; GRANT ALL ON $db.* TO 'catalog'@'localhost';"
mysql -uroot "$db" < "$(dirname "$0")/schema.sql"
