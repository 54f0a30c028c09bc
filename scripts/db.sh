#!/usr/bin/env bash
# Starts MariaDB on 127.0.0.1 when it is not running, loads database/*.sql in order and makes the folders that the
# settings name. With --keep (the starts) database/ is loaded only when it is not, so that the data entered stays from
# start to start; without it (the tests) it is loaded again.
set -e
root="$(cd "$(dirname "$0")/.." && pwd)"
if ! mysqladmin -uroot ping >/dev/null 2>&1; then
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld 2>/dev/null || true
  (service mariadb start || service mysql start) >/dev/null 2>&1 || (mysqld_safe --bind-address=127.0.0.1 >/dev/null 2>&1 &)
  for i in $(seq 1 60); do mysqladmin -uroot ping >/dev/null 2>&1 && break; sleep 1; done
fi
# A server started before database/mariadb.cnf was installed restarts to take it.
if [ "$(mysql -uroot -N -e 'SELECT @@lower_case_table_names' 2>/dev/null)" = "0" ] && [ -e /etc/mysql/mariadb.conf.d/60-dalmera.cnf ]; then
  (service mariadb restart || service mysql restart) >/dev/null 2>&1 || true
  for i in $(seq 1 60); do mysqladmin -uroot ping >/dev/null 2>&1 && break; sleep 1; done
fi
if [ "$1" != "--keep" ] || ! mysql -uroot -e 'SELECT 1 FROM `fatf_pritavex`.`configuracoes` LIMIT 1' >/dev/null 2>&1; then
  for f in "$root"/database/*.sql; do
    [ -e "$f" ] || continue
    mysql -uroot --default-character-set=utf8mb4 < "$f"
  done
fi
# Every folder a setting names (a value that is an absolute path), such as the banks' download and processed folders.
mysql -uroot -N -e "SELECT DISTINCT \`valor\` FROM \`fatf_pritavex\`.\`configuracoes\` WHERE \`valor\` LIKE '/%'" | while read -r d; do mkdir -p "$d"; done
