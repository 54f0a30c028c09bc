#!/usr/bin/env bash
# Installs what the build, the tests and the programs need on a clean Debian machine.
set -e
need=""
command -v mono >/dev/null 2>&1 || need="$need mono-complete"
command -v xvfb-run >/dev/null 2>&1 || need="$need xvfb xauth"
command -v mariadbd >/dev/null 2>&1 || [ -x /usr/sbin/mariadbd ] || need="$need mariadb-server"
command -v openssl >/dev/null 2>&1 || need="$need openssl"
# The broker of the invoice-publishing service (scripts/rabbitmq.sh).
[ -x /usr/lib/rabbitmq/bin/rabbitmq-server ] || need="$need rabbitmq-server"
# The report stand-in (stubs/CrystalReports) writes its PDFs in DejaVu Sans.
[ -e /usr/share/fonts/truetype/dejavu/DejaVuSans.ttf ] || need="$need fonts-dejavu-core"
# PDFsharp draws the NF3e PDF in Liberation Sans (Arial's metrics).
[ -e /usr/share/fonts/truetype/liberation/LiberationSans-Regular.ttf ] || need="$need fonts-liberation"
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
# Table and database names without case (database/mariadb.cnf).
[ -d /etc/mysql/mariadb.conf.d ] && cp "$(dirname "$0")/../database/mariadb.cnf" /etc/mysql/mariadb.conf.d/60-dalmera.cnf
# Back-up and Restaurar Back-up (006) run the MariaDB client programs by their Windows names from the folder the
# programs start in (the repository root); Fazer Back-up looks for mysqldump.exe in the program's folder.
for d in "$(dirname "$0")/.." "$(dirname "$0")/../006_dalmeraUIDesktop/src/bin/Debug"; do
  mkdir -p "$d"; ln -sf "$(command -v mysqldump)" "$d/mysqldump.exe"; ln -sf "$(command -v mysql)" "$d/mysql.exe"
done
# PixSicoob asks for the Windows name of the Brazilian time zone.
[ -e "/usr/share/zoneinfo/E. South America Standard Time" ] || ln -s America/Sao_Paulo "/usr/share/zoneinfo/E. South America Standard Time"
