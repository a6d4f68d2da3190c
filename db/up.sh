#!/usr/bin/env bash
# Installs what the program needs on Debian, starts MariaDB and loads the schema (re-runnable).
set -eu
cd "$(dirname "$0")"
need=""
for p in mono-complete libgdiplus xvfb xauth mariadb-server; do dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"; done
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
conf=/etc/mysql/mariadb.conf.d/99-dorvanex.cnf
if [ ! -f $conf ]; then
  printf '[mysqld]\nlower_case_table_names=1\nsql_mode=NO_ENGINE_SUBSTITUTION\nlog_bin_trust_function_creators=1\n' > $conf
  service mariadb stop >/dev/null 2>&1 || true
fi
service mariadb status >/dev/null 2>&1 || service mariadb start >/dev/null
mysql -uroot -e "ALTER USER root@localhost IDENTIFIED VIA unix_socket OR mysql_native_password USING PASSWORD('')"
mysql -uroot < schema.sql
