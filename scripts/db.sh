#!/usr/bin/env bash
# Starts MariaDB on 127.0.0.1 when it is not running and loads database/*.sql in order.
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
for f in "$root"/database/*.sql; do
  [ -e "$f" ] || continue
  mysql -uroot --default-character-set=utf8mb4 < "$f"
done
