#!/usr/bin/env bash
# Installs and starts what H2540MT needs on a Debian machine: Mono, Xvfb, a Japanese font,
# PostgreSQL (role and database h2540mt, schema src/db/schema.sql) and CUPS with the cups-pdf queue "PDF".
set -euo pipefail
cd "$(dirname "$0")"
export DEBIAN_FRONTEND=noninteractive
pkgs="mono-complete xvfb xauth fonts-ipafont-gothic postgresql cups printer-driver-cups-pdf poppler-utils"
missing=""
for p in $pkgs; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then apt-get update -q && apt-get install -y -q $missing; fi

# The program's fonts (ＭＳ ゴシック, MS UI Gothic) are taken from IPAGothic, so Japanese text fits its labels.
fontconf=/etc/fonts/conf.d/60-h2540mt-gothic.conf
if [ ! -f "$fontconf" ]; then
  {
    echo '<?xml version="1.0"?><!DOCTYPE fontconfig SYSTEM "fonts.dtd"><fontconfig>'
    for f in "ＭＳ ゴシック" "MS UI Gothic" "MS Gothic"; do
      echo "  <alias binding=\"same\"><family>$f</family><prefer><family>IPAGothic</family></prefer></alias>"
    done
    echo '</fontconfig>'
  } > "$fontconf"
fi

# PostgreSQL
ver=$(ls /usr/lib/postgresql | sort -n | tail -1)
# A server killed when a session ends can stay listed for a moment as a zombie, and "status" then
# says it runs; so "start" is tried again until the server answers.
for i in $(seq 1 60); do
  su postgres -c "psql -tAc 'SELECT 1'" >/dev/null 2>&1 && break
  pg_ctlcluster "$ver" main start >/dev/null 2>&1 || true
  sleep 1
done
psql_su() { su postgres -c "psql -v ON_ERROR_STOP=1 -tAc \"$1\""; }
[ "$(psql_su "SELECT 1 FROM pg_roles WHERE rolname='h2540mt'")" = 1 ] || psql_su "CREATE ROLE h2540mt LOGIN CREATEDB PASSWORD 'h2540mt'"
psql_su "ALTER ROLE h2540mt CREATEDB" >/dev/null
[ "$(psql_su "SELECT 1 FROM pg_database WHERE datname='h2540mt'")" = 1 ] || su postgres -c "createdb -O h2540mt h2540mt"
if [ "$(PGPASSWORD=h2540mt psql -h localhost -U h2540mt -d h2540mt -tAc "SELECT 1 FROM pg_tables WHERE schemaname='public' AND tablename='syohn'")" != 1 ]; then
  PGPASSWORD=h2540mt psql -q -h localhost -U h2540mt -d h2540mt -v ON_ERROR_STOP=1 -f src/db/schema.sql
fi

# CUPS and the cups-pdf queue (its output lands in ~/PDF)
pgrep -x cupsd >/dev/null || /usr/sbin/cupsd
for i in $(seq 1 30); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
