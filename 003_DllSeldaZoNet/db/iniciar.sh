#!/usr/bin/env bash
# Starts the local MariaDB server that stands for the host's database server of 003_DllSeldaZoNet,
# and loads db/esquema.sql into it (drops and creates the databases, so a run starts clean).
#   server   127.0.0.1:3306 (MariaDB, driver "MariaDB Unicode" of odbc-mariadb)
#   database seldazo         (the program's tables)  and generalseldazo (its shared messages)
#   user     seldazo  password seldazo   -> deBasesDDs(3306, "seldazo", "seldazo", "127.0.0.1", "seldazo")
# Run as root from anywhere; safe to run when the server is already up.
set -euo pipefail
cd "$(dirname "$0")"
DATOS=${DATOS_MARIADB:-/var/lib/mysql}
arriba() { mariadb-admin --protocol=socket -uroot ping >/dev/null 2>&1; }
if ! arriba; then
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
  if [ ! -d "$DATOS/mysql" ]; then
    mariadb-install-db --user=mysql --datadir="$DATOS" >/tmp/mariadb_install.log 2>&1
  fi
  nohup mysqld_safe --user=mysql --datadir="$DATOS" --bind-address=127.0.0.1 --port=3306 \
    >/tmp/mariadb.log 2>&1 &
  for _ in $(seq 60); do arriba && break; sleep 0.5; done
  arriba || { echo "MariaDB did not start (see /tmp/mariadb.log)" >&2; exit 1; }
fi
mariadb --protocol=socket -uroot <<SQL
DROP DATABASE IF EXISTS seldazo;
DROP DATABASE IF EXISTS generalseldazo;
CREATE DATABASE seldazo CHARACTER SET utf8mb4;
CREATE DATABASE generalseldazo CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'seldazo'@'localhost' IDENTIFIED BY 'seldazo';
CREATE USER IF NOT EXISTS 'seldazo'@'127.0.0.1' IDENTIFIED BY 'seldazo';
GRANT ALL ON seldazo.* TO 'seldazo'@'localhost';
GRANT ALL ON seldazo.* TO 'seldazo'@'127.0.0.1';
GRANT ALL ON generalseldazo.* TO 'seldazo'@'localhost';
GRANT ALL ON generalseldazo.* TO 'seldazo'@'127.0.0.1';
SQL
mariadb --protocol=socket -uroot --default-character-set=utf8mb4 seldazo < esquema.sql
echo "MariaDB ready on 127.0.0.1:3306, database seldazo loaded"
