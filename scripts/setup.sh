#!/bin/bash
# Installs what the program and its tests need when missing (Mono, Xvfb, MariaDB, fonts)
# and starts the MariaDB server that replaces SQL Server, on 127.0.0.1:3306 (GS_DB_PORT and
# GS_DB_DIR start another instance beside it, e.g. for a second working copy).
set -e
need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v mariadbd >/dev/null || [ -x /usr/sbin/mariadbd ] || need+=(mariadb-server)
command -v Xvfb >/dev/null || need+=(xvfb)
command -v pdftotext >/dev/null || need+=(poppler-utils)
[ -d /usr/share/fonts/truetype/liberation ] || need+=(fonts-liberation)
command -v python3 >/dev/null || need+=(python3)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi

PORT=${GS_DB_PORT:-3306}
DB_DIR=${GS_DB_DIR:-/var/lib/gestionale-mariadb}
CNF=$DB_DIR/my.cnf
ping_db() { mariadb-admin --protocol=tcp -h127.0.0.1 -P$PORT -ugs -pgs ping >/dev/null 2>&1; }
if ! ping_db; then
  mkdir -p $DB_DIR/data /run/mysqld
  chown -R mysql:mysql $DB_DIR /run/mysqld
  cat > $CNF <<CNF
[mysqld]
user=mysql
datadir=$DB_DIR/data
socket=$DB_DIR/mysqld.sock
pid-file=$DB_DIR/mysqld.pid
bind-address=127.0.0.1
port=$PORT
lower_case_table_names=1
old_mode=UTF8_IS_UTF8MB3,NO_NULL_COLLATION_IDS
character-set-server=utf8mb4
collation-server=utf8mb4_general_ci
sql_mode=NO_ENGINE_SUBSTITUTION
log_bin_trust_function_creators=1
max_allowed_packet=64M
skip-name-resolve
CNF
  if [ ! -d $DB_DIR/data/mysql ]; then
    mariadb-install-db --defaults-file=$CNF --auth-root-authentication-method=normal >/dev/null
  fi
  (setsid mariadbd --defaults-file=$CNF > $DB_DIR/server.log 2>&1 &)
  for i in $(seq 1 60); do
    [ -S $DB_DIR/mysqld.sock ] && mariadb --socket=$DB_DIR/mysqld.sock -uroot -e "select 1" >/dev/null 2>&1 && break
    sleep 1
  done
  mariadb --socket=$DB_DIR/mysqld.sock -uroot -e "CREATE USER IF NOT EXISTS 'gs'@'127.0.0.1' IDENTIFIED BY 'gs'; CREATE USER IF NOT EXISTS 'gs'@'localhost' IDENTIFIED BY 'gs'; GRANT ALL ON *.* TO 'gs'@'127.0.0.1' WITH GRANT OPTION; GRANT ALL ON *.* TO 'gs'@'localhost' WITH GRANT OPTION; FLUSH PRIVILEGES;"
  ping_db
fi
# MySql.Data 6.9 reads SHOW WARNINGS after a statement that leaves a note, and can't read its
# utf8mb3 columns: notes are off for every session.
mariadb-admin --protocol=tcp -h127.0.0.1 -P$PORT -ugs -pgs ping >/dev/null
mariadb --protocol=tcp -h127.0.0.1 -P$PORT -ugs -pgs -e "SET GLOBAL sql_notes=0"
